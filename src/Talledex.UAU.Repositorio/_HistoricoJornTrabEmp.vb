' Represents the HistoricoJornTrabEmp table as an ADO-backed entity. The typed properties and
' their s_ text twins read and write columns of the current row through SqlClientEntity helpers,
' and each finds its column by a MyFields slot plus the literal column name. Filtering,
' aggregating and joining go through lazily created clause objects, which push WhereParameter,
' AggregateParameter and JoinCondition objects into the base Query, all built from the ColumnNames
' constants and the Parameters definitions. Writes start in AddNew, Insert, Alter or Delete, which
' validate a HistoricoJornTrabEmpInfo and then defer to the base class, while the command
' overrides supply the INSERT, UPDATE and DELETE text, which depends on CreateParameters appending
' 23 non-key parameters and then the identity key, each named "@" plus its column name.
' GetInfoData runs the other way, copying the current row into a fresh info object.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Base entity for the HistoricoJornTrabEmp table. It gives typed and string access to its 24
''' columns and builds where, aggregate and join conditions. It also creates the ADO commands
''' for insert, update and delete and checks required values before writing. It is MustInherit;
''' Delete creates the derived HistoricoJornTrabEmp.
''' </summary>
Public MustInherit Class _HistoricoJornTrabEmp
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds the Field slots used by the typed properties; one instance per entity.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' This field and the two below are created on first use by Where, Aggregate and Joins.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Private _aggregateClause As AggregateClause = Nothing

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Filled by ColumnNamesCOM on its first call and returned on every later call; nothing else in
    ''' the class reads or resets it.
    ''' </summary>
    Private _columnNamesCom As HistoricoJornTrabEmpColumnNames

    ''' <summary>
    ''' The base constructor runs before this body, and a derived class's parameterless constructor
    ''' runs this one before its own body, so QuerySource is already set when derived code executes.
    ''' </summary>
    Public Sub New()
        ' QuerySource is the table name used in every statement built here. The same name is
        ' written literally in TearOffJoinParameter, so both must change together.
        Me.QuerySource = "HistoricoJornTrabEmp"
    End Sub

    ''' <summary>
    ''' Adds a blank row through the base class with no validation and no values copied. The AddNew
    ''' overload that takes an info object is the one that checks required columns and fills the
    ''' row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Returns the Boolean from LoadFromSql unchanged.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' Nothing, rather than an empty ListDictionary, is passed because the statement has no
        ' placeholders to bind.
        Dim params As ListDictionary = Nothing
        ' Reads every row with no parameters. Unlike the other statements in this class, the
        ' table name is not bracketed here, so it must stay a plain identifier.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads at most one row, the one whose identity key equals Num_HJornTrabEmp, and returns
    ''' the result of LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_HJornTrabEmp As Long) As Boolean
        ' A new dictionary per call, so each load binds only the key given here and nothing left
        ' from an earlier call.
        Dim params As ListDictionary = New ListDictionary()
        Dim whereText As String = ""
        ' The dictionary key is the Parameter from Parameters.Num_HJornTrabEmp, a BigInt named
        ' "@Num_HJornTrabEmp", and the value is the Long argument. CriaDeclaracaoParametros and
        ' LoadFromSql both read this one list.
        params.Add(Parameters.Num_HJornTrabEmp, Num_HJornTrabEmp)
        ' params must already hold the key, because the text returned for params is placed
        ' ahead of the SELECT.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
        ' whereText is still empty here, so sql ends with "WHERE ". The key predicate is read
        ' on the next line and appended in the Return. Moving that assignment above this line
        ' would put the predicate in the text twice.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereText
        whereText = MyBase.GetWherePrimaryKey()
        ' The list that produced the declaration text is the same one passed here, so the declared
        ' parameter and its value cannot drift apart. For key 42 the statement is the declaration
        ' text, then SELECT * FROM [HistoricoJornTrabEmp] WHERE, then the key predicate, with 42
        ' as the value stored for the key parameter.
        Return MyBase.LoadFromSql(sql & whereText, params, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Column names for COM clients, which cannot use the Const members of ColumnNames. One
    ''' instance is created on the first call and reused afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As HistoricoJornTrabEmpColumnNames
        ' The names are constants, so one instance per entity is enough; another entity builds its
        ' own on its first call.
        If _columnNamesCom Is Nothing Then
            _columnNamesCom = New HistoricoJornTrabEmpColumnNames()
        End If
        Return _columnNamesCom
    End Function

#Region "Properties"

    ''' <summary>
    ''' Identity primary key, BigInt in SQL Server. It is not sent as a column on insert; the
    ''' stored value is the one read back from SCOPE_IDENTITY().
    ''' </summary>
    Public Overridable Property Num_HJornTrabEmp() As Long
        Get
            ' GetField receives both the MyFields slot and the literal name. The same literal also
            ' appears in GetPrimaryKeyFields, GetIdentityField and ColumnNames, and all four must
            ' stay identical for key lookups, the INSERT exclusion and the identity read-back to
            ' agree.
            Return MyBase.GetLong(MyBase.GetField(fields.Num_HJornTrabEmp, "Num_HJornTrabEmp"))
        End Get
        Set(ByVal Value As Long)
            ' Setting the key changes only the loaded row. GetInsertCommand leaves this column out
            ' of its column list, so a value set here before an insert is not sent as a column
            ' value.
            MyBase.SetLong(MyBase.GetField(fields.Num_HJornTrabEmp, "Num_HJornTrabEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int in SQL Server. AddNew copies it without a NULL test.
    ''' </summary>
    Public Overridable Property NumJorn_HJornTrabEmp() As Integer
        Get
            ' GetInteger yields a 32-bit Integer, matching the Int parameter that CreateParameters
            ' appends first. That makes this column the first name and the first ? in the INSERT
            ' text.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumJorn_HJornTrabEmp, "NumJorn_HJornTrabEmp"))
        End Get
        Set(ByVal Value As Integer)
            ' The s_NumJorn_HJornTrabEmp setter also ends here after converting its text, so an
            ' override of this property in a derived class sees both kinds of write.
            MyBase.SetInteger(MyBase.GetField(fields.NumJorn_HJornTrabEmp, "NumJorn_HJornTrabEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' SmallInt in SQL Server, so only values from -32,768 to 32,767 fit.
    ''' </summary>
    Public Overridable Property CodEmp_HJornTrabEmp() As Short
        Get
            ' GetShort pairs with the Short property type. Where, Aggregate and Join conditions on
            ' this column all use the SmallInt definition in Parameters.
            Return MyBase.GetShort(MyBase.GetField(fields.CodEmp_HJornTrabEmp, "CodEmp_HJornTrabEmp"))
        End Get
        Set(ByVal Value As Short)
            ' The argument is Short, so a wider number must be narrowed before the call. With VB's
            ' default overflow checking, narrowing a value outside -32,768 to 32,767 raises
            ' OverflowException, so such a value never reaches SetShort.
            MyBase.SetShort(MyBase.GetField(fields.CodEmp_HJornTrabEmp, "CodEmp_HJornTrabEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' VarChar(100). Required: ValidaDadosNotNull rejects Nothing in the info object.
    ''' </summary>
    Public Overridable Property Desc_HJornTrabEmp() As String
        Get
            ' Desc_HJornTrabEmp is one of three columns ValidaDadosNotNull treats as required, but
            ' that check reads the info object. A value assigned directly here, including "", is
            ' not checked.
            Return MyBase.GetString(MyBase.GetField(fields.Desc_HJornTrabEmp, "Desc_HJornTrabEmp"))
        End Get
        Set(ByVal Value As String)
            ' The 100 limit is declared only in Parameters.Desc_HJornTrabEmp. This setter passes
            ' whatever string it receives to SetString.
            MyBase.SetString(MyBase.GetField(fields.Desc_HJornTrabEmp, "Desc_HJornTrabEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' TinyInt in SQL Server, 0 to 255. AddNew copies it without a NULL test.
    ''' </summary>
    Public Overridable Property TipoJornada_HJornTrabEmp() As Byte
        Get
            ' GetByte pairs with the TinyInt definition in Parameters. TipoIntervalo,
            ' PerHorFlexivel and Acao use the same Byte helpers.
            Return MyBase.GetByte(MyBase.GetField(fields.TipoJornada_HJornTrabEmp, "TipoJornada_HJornTrabEmp"))
        End Get
        Set(ByVal Value As Byte)
            ' A Byte argument already lies in 0 to 255. For example, 256 held in an Integer
            ' variable fails its conversion to Byte before this setter runs, under default
            ' overflow checking.
            MyBase.SetByte(MyBase.GetField(fields.TipoJornada_HJornTrabEmp, "TipoJornada_HJornTrabEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' VarChar(100) and nullable: AddNew passes NULL from the info object through, and
    ''' GetInfoData skips it when NULL.
    ''' </summary>
    Public Overridable Property DescTipoJornada_HJornTrabEmp() As String
        Get
            ' Unlike Desc_HJornTrabEmp, this text column is not checked in ValidaDadosNotNull, so
            ' an info object holding Nothing here passes validation.
            Return MyBase.GetString(MyBase.GetField(fields.DescTipoJornada_HJornTrabEmp, "DescTipoJornada_HJornTrabEmp"))
        End Get
        Set(ByVal Value As String)
            ' Assigning here stores a value. NULL is written instead through SetColumnNull, which
            ' is what AddNew and the s_ setter do when they meet NULL or "".
            MyBase.SetString(MyBase.GetField(fields.DescTipoJornada_HJornTrabEmp, "DescTipoJornada_HJornTrabEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int and nullable: AddNew copies NULL instead of a value, and GetInfoData leaves the info
    ''' object untouched when it is NULL. The same holds for every column from here to
    ''' DurIntervaloMin_HJornTrabEmp, including TipoIntervalo_HJornTrabEmp, which is TinyInt.
    ''' </summary>
    Public Overridable Property EntraJornada_HJornTrabEmp() As Integer
        Get
            ' When the column is NULL, the s_ getter returns "" without calling this helper, so
            ' the text view is how a caller sees NULL without calling IsColumnNull.
            Return MyBase.GetInteger(MyBase.GetField(fields.EntraJornada_HJornTrabEmp, "EntraJornada_HJornTrabEmp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.EntraJornada_HJornTrabEmp, "EntraJornada_HJornTrabEmp"), Value)
        End Set
    End Property

    Public Overridable Property SaidaJornada_HJornTrabEmp() As Integer
        Get
            ' Same Int handling as EntraJornada_HJornTrabEmp. The two columns are stored
            ' independently, and no method in this class compares them or derives one from the
            ' other.
            Return MyBase.GetInteger(MyBase.GetField(fields.SaidaJornada_HJornTrabEmp, "SaidaJornada_HJornTrabEmp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.SaidaJornada_HJornTrabEmp, "SaidaJornada_HJornTrabEmp"), Value)
        End Set
    End Property

    Public Overridable Property DurJornadaHor_HJornTrabEmp() As Integer
        Get
            ' DurJornadaHor_HJornTrabEmp and DurJornadaMin_HJornTrabEmp are separate Int columns.
            ' Nothing in this class computes either one from the other or from the entry and exit
            ' columns.
            Return MyBase.GetInteger(MyBase.GetField(fields.DurJornadaHor_HJornTrabEmp, "DurJornadaHor_HJornTrabEmp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.DurJornadaHor_HJornTrabEmp, "DurJornadaHor_HJornTrabEmp"), Value)
        End Set
    End Property

    Public Overridable Property VariacaoEntrada_HJornTrabEmp() As Integer
        Get
            ' VariacaoEntrada and VariacaoSaida are separate nullable Int columns, each with its
            ' own IsColumnNull test in AddNew and in GetInfoData.
            Return MyBase.GetInteger(MyBase.GetField(fields.VariacaoEntrada_HJornTrabEmp, "VariacaoEntrada_HJornTrabEmp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.VariacaoEntrada_HJornTrabEmp, "VariacaoEntrada_HJornTrabEmp"), Value)
        End Set
    End Property

    Public Overridable Property VariacaoSaida_HJornTrabEmp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.VariacaoSaida_HJornTrabEmp, "VariacaoSaida_HJornTrabEmp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.VariacaoSaida_HJornTrabEmp, "VariacaoSaida_HJornTrabEmp"), Value)
        End Set
    End Property

    Public Overridable Property DurJornadaMin_HJornTrabEmp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.DurJornadaMin_HJornTrabEmp, "DurJornadaMin_HJornTrabEmp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.DurJornadaMin_HJornTrabEmp, "DurJornadaMin_HJornTrabEmp"), Value)
        End Set
    End Property

    Public Overridable Property TipoIntervalo_HJornTrabEmp() As Byte
        Get
            ' Among the TinyInt columns, only this one is tested for NULL in AddNew and
            ' GetInfoData. TipoJornada, PerHorFlexivel and Acao, also TinyInt, are copied without
            ' a test.
            Return MyBase.GetByte(MyBase.GetField(fields.TipoIntervalo_HJornTrabEmp, "TipoIntervalo_HJornTrabEmp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoIntervalo_HJornTrabEmp, "TipoIntervalo_HJornTrabEmp"), Value)
        End Set
    End Property

    Public Overridable Property InicioIntervalo_HJornTrabEmp() As Integer
        Get
            ' InicioIntervalo and TerminoIntervalo are stored independently, and no code in this
            ' class orders or compares them.
            Return MyBase.GetInteger(MyBase.GetField(fields.InicioIntervalo_HJornTrabEmp, "InicioIntervalo_HJornTrabEmp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.InicioIntervalo_HJornTrabEmp, "InicioIntervalo_HJornTrabEmp"), Value)
        End Set
    End Property

    Public Overridable Property TerminoIntervalo_HJornTrabEmp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.TerminoIntervalo_HJornTrabEmp, "TerminoIntervalo_HJornTrabEmp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.TerminoIntervalo_HJornTrabEmp, "TerminoIntervalo_HJornTrabEmp"), Value)
        End Set
    End Property

    Public Overridable Property DurIntervaloHor_HJornTrabEmp() As Integer
        Get
            ' Like the workday duration pair, the interval duration is split over two Int columns,
            ' and each is handled separately everywhere in this class.
            Return MyBase.GetInteger(MyBase.GetField(fields.DurIntervaloHor_HJornTrabEmp, "DurIntervaloHor_HJornTrabEmp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.DurIntervaloHor_HJornTrabEmp, "DurIntervaloHor_HJornTrabEmp"), Value)
        End Set
    End Property

    Public Overridable Property DurIntervaloMin_HJornTrabEmp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.DurIntervaloMin_HJornTrabEmp, "DurIntervaloMin_HJornTrabEmp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.DurIntervaloMin_HJornTrabEmp, "DurIntervaloMin_HJornTrabEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime and required. ValidaDadosNotNull treats midnight from CDate as unset.
    ''' </summary>
    Public Overridable Property DataAlt_HJornTrabEmp() As DateTime
        Get
            ' GetDateTime returns a DateTime, a value type that cannot be Nothing. That is why the
            ' required-value check compares the info object's copy with midnight instead of
            ' testing for Nothing.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_HJornTrabEmp, "DataAlt_HJornTrabEmp"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_HJornTrabEmp, "DataAlt_HJornTrabEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' VarChar(8) and required. Nothing is rejected by ValidaDadosNotNull, and the length is
    ''' not checked here.
    ''' </summary>
    Public Overridable Property UsrAlt_HJornTrabEmp() As String
        Get
            ' The required-value rule applies to the info object passed to AddNew, Insert and
            ' Alter, not to assignments made directly through this property.
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_HJornTrabEmp, "UsrAlt_HJornTrabEmp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_HJornTrabEmp, "UsrAlt_HJornTrabEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' TinyInt, always copied by AddNew without a NULL test.
    ''' </summary>
    Public Overridable Property PerHorFlexivel_HJornTrabEmp() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.PerHorFlexivel_HJornTrabEmp, "PerHorFlexivel_HJornTrabEmp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.PerHorFlexivel_HJornTrabEmp, "PerHorFlexivel_HJornTrabEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime and nullable, like DataTermino_HJornTrabEmp.
    ''' </summary>
    Public Overridable Property DataInicio_HJornTrabEmp() As DateTime
        Get
            ' Unlike DataAlt_HJornTrabEmp, midnight is an ordinary value here, because
            ' ValidaDadosNotNull checks no other date column.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_HJornTrabEmp, "DataInicio_HJornTrabEmp"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_HJornTrabEmp, "DataInicio_HJornTrabEmp"), Value)
        End Set
    End Property

    Public Overridable Property DataTermino_HJornTrabEmp() As DateTime
        Get
            ' No code in this class requires DataTermino to follow DataInicio. Both are nullable
            ' and set independently.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataTermino_HJornTrabEmp, "DataTermino_HJornTrabEmp"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataTermino_HJornTrabEmp, "DataTermino_HJornTrabEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' BigInt and nullable; Long covers its range.
    ''' </summary>
    Public Overridable Property CodEvento_HJornTrabEmp() As Long
        Get
            ' This is the only BigInt column besides the key. It is copied like any nullable
            ' column, and neither GetIdentityField nor GetPrimaryKeyFields names it.
            Return MyBase.GetLong(MyBase.GetField(fields.CodEvento_HJornTrabEmp, "CodEvento_HJornTrabEmp"))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(fields.CodEvento_HJornTrabEmp, "CodEvento_HJornTrabEmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' TinyInt, always copied by AddNew without a NULL test.
    ''' </summary>
    Public Overridable Property Acao_HJornTrabEmp() As Byte
        Get
            ' Acao is the last non-key parameter CreateParameters appends, which makes it the 23rd
            ' column and the 23rd ? in the INSERT, just before the key's output mark.
            Return MyBase.GetByte(MyBase.GetField(fields.Acao_HJornTrabEmp, "Acao_HJornTrabEmp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Acao_HJornTrabEmp, "Acao_HJornTrabEmp"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' Text view of the column. NULL reads as an empty string and an empty string writes NULL,
    ''' so through these s_ properties NULL and "" cannot be told apart. Non-empty text is
    ''' converted by SetLongAsString and stored through the typed property.
    ''' </summary>
    Public Overridable Property s_Num_HJornTrabEmp() As String
        Get
            ' IsColumnNull is given the name as a literal, not the MyFields slot, so the NULL test
            ' and the read below depend on the same spelling being written twice.
            If MyBase.IsColumnNull("Num_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_HJornTrabEmp, "Num_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's = operator treats a Nothing string as equal to "", so assigning Nothing also
            ' sets NULL. Any other text, even a single space, goes on to the conversion.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_HJornTrabEmp")
            Else
                ' This write goes through the Overridable typed property, so a derived-class
                ' override intercepts text writes too. The getter above calls the base helpers
                ' directly and so bypasses any override.
                Me.Num_HJornTrabEmp = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumJorn_HJornTrabEmp() As String
        Get
            If MyBase.IsColumnNull("NumJorn_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumJorn_HJornTrabEmp, "NumJorn_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumJorn_HJornTrabEmp")
            Else
                Me.NumJorn_HJornTrabEmp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text must convert to a value within the Short range to fit this column.
    ''' </summary>
    Public Overridable Property s_CodEmp_HJornTrabEmp() As String
        Get
            If MyBase.IsColumnNull("CodEmp_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.CodEmp_HJornTrabEmp, "CodEmp_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodEmp_HJornTrabEmp")
            Else
                Me.CodEmp_HJornTrabEmp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string sets NULL here, unlike assigning "" through Desc_HJornTrabEmp. The s_
    ''' form can never store an empty description.
    ''' </summary>
    Public Overridable Property s_Desc_HJornTrabEmp() As String
        Get
            If MyBase.IsColumnNull("Desc_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Desc_HJornTrabEmp, "Desc_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Desc_HJornTrabEmp")
            Else
                Me.Desc_HJornTrabEmp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text must convert to 0 to 255 to fit the Byte column.
    ''' </summary>
    Public Overridable Property s_TipoJornada_HJornTrabEmp() As String
        Get
            If MyBase.IsColumnNull("TipoJornada_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoJornada_HJornTrabEmp, "TipoJornada_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoJornada_HJornTrabEmp")
            Else
                Me.TipoJornada_HJornTrabEmp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DescTipoJornada_HJornTrabEmp() As String
        Get
            If MyBase.IsColumnNull("DescTipoJornada_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.DescTipoJornada_HJornTrabEmp, "DescTipoJornada_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            ' An empty string becomes NULL, which is also how AddNew stores a NULL DescTipoJornada
            ' from the info object. Reading back through this property gives "" in both cases.
            If String.Empty = Value Then
                MyBase.SetColumnNull("DescTipoJornada_HJornTrabEmp")
            Else
                Me.DescTipoJornada_HJornTrabEmp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EntraJornada_HJornTrabEmp() As String
        Get
            If MyBase.IsColumnNull("EntraJornada_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.EntraJornada_HJornTrabEmp, "EntraJornada_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("EntraJornada_HJornTrabEmp")
            Else
                Me.EntraJornada_HJornTrabEmp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_SaidaJornada_HJornTrabEmp() As String
        Get
            If MyBase.IsColumnNull("SaidaJornada_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.SaidaJornada_HJornTrabEmp, "SaidaJornada_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("SaidaJornada_HJornTrabEmp")
            Else
                Me.SaidaJornada_HJornTrabEmp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DurJornadaHor_HJornTrabEmp() As String
        Get
            If MyBase.IsColumnNull("DurJornadaHor_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.DurJornadaHor_HJornTrabEmp, "DurJornadaHor_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DurJornadaHor_HJornTrabEmp")
            Else
                Me.DurJornadaHor_HJornTrabEmp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_VariacaoEntrada_HJornTrabEmp() As String
        Get
            If MyBase.IsColumnNull("VariacaoEntrada_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.VariacaoEntrada_HJornTrabEmp, "VariacaoEntrada_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("VariacaoEntrada_HJornTrabEmp")
            Else
                Me.VariacaoEntrada_HJornTrabEmp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_VariacaoSaida_HJornTrabEmp() As String
        Get
            If MyBase.IsColumnNull("VariacaoSaida_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.VariacaoSaida_HJornTrabEmp, "VariacaoSaida_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("VariacaoSaida_HJornTrabEmp")
            Else
                Me.VariacaoSaida_HJornTrabEmp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DurJornadaMin_HJornTrabEmp() As String
        Get
            If MyBase.IsColumnNull("DurJornadaMin_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.DurJornadaMin_HJornTrabEmp, "DurJornadaMin_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DurJornadaMin_HJornTrabEmp")
            Else
                Me.DurJornadaMin_HJornTrabEmp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoIntervalo_HJornTrabEmp() As String
        Get
            If MyBase.IsColumnNull("TipoIntervalo_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoIntervalo_HJornTrabEmp, "TipoIntervalo_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoIntervalo_HJornTrabEmp")
            Else
                Me.TipoIntervalo_HJornTrabEmp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_InicioIntervalo_HJornTrabEmp() As String
        Get
            If MyBase.IsColumnNull("InicioIntervalo_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.InicioIntervalo_HJornTrabEmp, "InicioIntervalo_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("InicioIntervalo_HJornTrabEmp")
            Else
                Me.InicioIntervalo_HJornTrabEmp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TerminoIntervalo_HJornTrabEmp() As String
        Get
            If MyBase.IsColumnNull("TerminoIntervalo_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.TerminoIntervalo_HJornTrabEmp, "TerminoIntervalo_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TerminoIntervalo_HJornTrabEmp")
            Else
                Me.TerminoIntervalo_HJornTrabEmp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DurIntervaloHor_HJornTrabEmp() As String
        Get
            If MyBase.IsColumnNull("DurIntervaloHor_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.DurIntervaloHor_HJornTrabEmp, "DurIntervaloHor_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DurIntervaloHor_HJornTrabEmp")
            Else
                Me.DurIntervaloHor_HJornTrabEmp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DurIntervaloMin_HJornTrabEmp() As String
        Get
            If MyBase.IsColumnNull("DurIntervaloMin_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.DurIntervaloMin_HJornTrabEmp, "DurIntervaloMin_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DurIntervaloMin_HJornTrabEmp")
            Else
                Me.DurIntervaloMin_HJornTrabEmp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_HJornTrabEmp() As String
        Get
            If MyBase.IsColumnNull("DataAlt_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_HJornTrabEmp, "DataAlt_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Setting "" here makes this required column NULL in the row. ValidaDadosNotNull never
            ' sees it, because it inspects only the info object.
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAlt_HJornTrabEmp")
            Else
                Me.DataAlt_HJornTrabEmp = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_HJornTrabEmp() As String
        Get
            If MyBase.IsColumnNull("UsrAlt_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_HJornTrabEmp, "UsrAlt_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            ' As with s_DataAlt_HJornTrabEmp, "" here stores NULL in a column that the info-object
            ' check treats as required.
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrAlt_HJornTrabEmp")
            Else
                Me.UsrAlt_HJornTrabEmp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PerHorFlexivel_HJornTrabEmp() As String
        Get
            If MyBase.IsColumnNull("PerHorFlexivel_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.PerHorFlexivel_HJornTrabEmp, "PerHorFlexivel_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("PerHorFlexivel_HJornTrabEmp")
            Else
                Me.PerHorFlexivel_HJornTrabEmp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataInicio_HJornTrabEmp() As String
        Get
            If MyBase.IsColumnNull("DataInicio_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_HJornTrabEmp, "DataInicio_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataInicio_HJornTrabEmp")
            Else
                Me.DataInicio_HJornTrabEmp = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataTermino_HJornTrabEmp() As String
        Get
            If MyBase.IsColumnNull("DataTermino_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataTermino_HJornTrabEmp, "DataTermino_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataTermino_HJornTrabEmp")
            Else
                Me.DataTermino_HJornTrabEmp = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodEvento_HJornTrabEmp() As String
        Get
            If MyBase.IsColumnNull("CodEvento_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.CodEvento_HJornTrabEmp, "CodEvento_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodEvento_HJornTrabEmp")
            Else
                Me.CodEvento_HJornTrabEmp = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Acao_HJornTrabEmp() As String
        Get
            If MyBase.IsColumnNull("Acao_HJornTrabEmp") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Acao_HJornTrabEmp, "Acao_HJornTrabEmp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Acao_HJornTrabEmp")
            Else
                Me.Acao_HJornTrabEmp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"

    ''' <summary>
    ''' Created on first read and kept for the life of this entity. Conditions cached in it
    ''' persist until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The clause is built with Me, so its conditions land in this entity's Query and carry
            ' this entity's QuerySource. Each entity instance gets its own clause.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created on first read and kept for the life of this entity. Aggregates cached in it
    ''' persist until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' The aggregate clause also receives Me, so AggregateClauseReset empties only this
            ' entity's aggregate list.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' The proxy is created and registered with the query in one step, on first read. Assigning
    ''' _joins anywhere else without calling SetJoins again would leave the query using a
    ''' different list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The Nothing test makes SetJoins run at most once per entity; later reads return the
            ' proxy created here.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#End Region

#Region "WhereParameter TearOff's"
    ''' <summary>
    ''' Builds the WHERE conditions for the entity passed to the constructor. Every condition is
    ''' added to that entity's query under its QuerySource and starts with the Equal operand. It
    ''' stays there until WhereClauseReset.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Typed as BusinessEntity, whose Query and QuerySource every tear-off property uses.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Each property read on TearOff creates a new WhereParameter and adds it to the query.
        ''' Reading the same property twice adds two conditions on that column, which is how one
        ''' column gets more than one condition.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' One TearOffWhereParameter per clause is enough, because it holds only a
                ' reference back to this clause. New WhereParameter objects come from reads of its
                ' properties, not from this cache.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's class"
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Every tear-off property below repeats this body with its own ColumnNames and
            ''' Parameters members. A new column needs one such property, with both names matching.
            ''' </summary>
            Public ReadOnly Property Num_HJornTrabEmp() As WhereParameter
                Get
                    ' ColumnNames supplies the column and Parameters a parameter of the
                    ' column's SQL type; the two must name the same column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_HJornTrabEmp, Parameters.Num_HJornTrabEmp, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, before the caller sees the object.
                    ' Merely reading a TearOff property therefore adds a condition, even if the
                    ' result is discarded.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumJorn_HJornTrabEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumJorn_HJornTrabEmp, Parameters.NumJorn_HJornTrabEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmp_HJornTrabEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEmp_HJornTrabEmp, Parameters.CodEmp_HJornTrabEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_HJornTrabEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_HJornTrabEmp, Parameters.Desc_HJornTrabEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoJornada_HJornTrabEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoJornada_HJornTrabEmp, Parameters.TipoJornada_HJornTrabEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescTipoJornada_HJornTrabEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescTipoJornada_HJornTrabEmp, Parameters.DescTipoJornada_HJornTrabEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EntraJornada_HJornTrabEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EntraJornada_HJornTrabEmp, Parameters.EntraJornada_HJornTrabEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SaidaJornada_HJornTrabEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SaidaJornada_HJornTrabEmp, Parameters.SaidaJornada_HJornTrabEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DurJornadaHor_HJornTrabEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DurJornadaHor_HJornTrabEmp, Parameters.DurJornadaHor_HJornTrabEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VariacaoEntrada_HJornTrabEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.VariacaoEntrada_HJornTrabEmp, Parameters.VariacaoEntrada_HJornTrabEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VariacaoSaida_HJornTrabEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.VariacaoSaida_HJornTrabEmp, Parameters.VariacaoSaida_HJornTrabEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DurJornadaMin_HJornTrabEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DurJornadaMin_HJornTrabEmp, Parameters.DurJornadaMin_HJornTrabEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoIntervalo_HJornTrabEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoIntervalo_HJornTrabEmp, Parameters.TipoIntervalo_HJornTrabEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InicioIntervalo_HJornTrabEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.InicioIntervalo_HJornTrabEmp, Parameters.InicioIntervalo_HJornTrabEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TerminoIntervalo_HJornTrabEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TerminoIntervalo_HJornTrabEmp, Parameters.TerminoIntervalo_HJornTrabEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DurIntervaloHor_HJornTrabEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DurIntervaloHor_HJornTrabEmp, Parameters.DurIntervaloHor_HJornTrabEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DurIntervaloMin_HJornTrabEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DurIntervaloMin_HJornTrabEmp, Parameters.DurIntervaloMin_HJornTrabEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_HJornTrabEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_HJornTrabEmp, Parameters.DataAlt_HJornTrabEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_HJornTrabEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_HJornTrabEmp, Parameters.UsrAlt_HJornTrabEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PerHorFlexivel_HJornTrabEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PerHorFlexivel_HJornTrabEmp, Parameters.PerHorFlexivel_HJornTrabEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_HJornTrabEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_HJornTrabEmp, Parameters.DataInicio_HJornTrabEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_HJornTrabEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermino_HJornTrabEmp, Parameters.DataTermino_HJornTrabEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEvento_HJornTrabEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEvento_HJornTrabEmp, Parameters.CodEvento_HJornTrabEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Acao_HJornTrabEmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Acao_HJornTrabEmp, Parameters.Acao_HJornTrabEmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back reference that every property uses to reach the owning clause's entity.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The column properties on WhereClause add a condition on first read only and return
        ''' that same object afterwards, so repeated reads refer to one condition. Use TearOff
        ''' for a second condition on the same column.
        ''' </summary>
        Public ReadOnly Property Num_HJornTrabEmp() As WhereParameter
            Get
                ' The first read goes through TearOff and stores the result, so this column
                ' property adds its condition once and then keeps returning it until
                ' WhereClauseReset sets the field back to Nothing.
                If _Num_HJornTrabEmp_W Is Nothing Then
                    ' TearOff is itself created lazily, so the first column read on a fresh clause
                    ' can create both the tear-off object and the condition.
                    _Num_HJornTrabEmp_W = TearOff.Num_HJornTrabEmp
                End If
                Return _Num_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property NumJorn_HJornTrabEmp() As WhereParameter
            Get
                If _NumJorn_HJornTrabEmp_W Is Nothing Then
                    _NumJorn_HJornTrabEmp_W = TearOff.NumJorn_HJornTrabEmp
                End If
                Return _NumJorn_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property CodEmp_HJornTrabEmp() As WhereParameter
            Get
                If _CodEmp_HJornTrabEmp_W Is Nothing Then
                    _CodEmp_HJornTrabEmp_W = TearOff.CodEmp_HJornTrabEmp
                End If
                Return _CodEmp_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property Desc_HJornTrabEmp() As WhereParameter
            Get
                If _Desc_HJornTrabEmp_W Is Nothing Then
                    _Desc_HJornTrabEmp_W = TearOff.Desc_HJornTrabEmp
                End If
                Return _Desc_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property TipoJornada_HJornTrabEmp() As WhereParameter
            Get
                If _TipoJornada_HJornTrabEmp_W Is Nothing Then
                    _TipoJornada_HJornTrabEmp_W = TearOff.TipoJornada_HJornTrabEmp
                End If
                Return _TipoJornada_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property DescTipoJornada_HJornTrabEmp() As WhereParameter
            Get
                If _DescTipoJornada_HJornTrabEmp_W Is Nothing Then
                    _DescTipoJornada_HJornTrabEmp_W = TearOff.DescTipoJornada_HJornTrabEmp
                End If
                Return _DescTipoJornada_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property EntraJornada_HJornTrabEmp() As WhereParameter
            Get
                If _EntraJornada_HJornTrabEmp_W Is Nothing Then
                    _EntraJornada_HJornTrabEmp_W = TearOff.EntraJornada_HJornTrabEmp
                End If
                Return _EntraJornada_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property SaidaJornada_HJornTrabEmp() As WhereParameter
            Get
                If _SaidaJornada_HJornTrabEmp_W Is Nothing Then
                    _SaidaJornada_HJornTrabEmp_W = TearOff.SaidaJornada_HJornTrabEmp
                End If
                Return _SaidaJornada_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property DurJornadaHor_HJornTrabEmp() As WhereParameter
            Get
                If _DurJornadaHor_HJornTrabEmp_W Is Nothing Then
                    _DurJornadaHor_HJornTrabEmp_W = TearOff.DurJornadaHor_HJornTrabEmp
                End If
                Return _DurJornadaHor_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property VariacaoEntrada_HJornTrabEmp() As WhereParameter
            Get
                If _VariacaoEntrada_HJornTrabEmp_W Is Nothing Then
                    _VariacaoEntrada_HJornTrabEmp_W = TearOff.VariacaoEntrada_HJornTrabEmp
                End If
                Return _VariacaoEntrada_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property VariacaoSaida_HJornTrabEmp() As WhereParameter
            Get
                If _VariacaoSaida_HJornTrabEmp_W Is Nothing Then
                    _VariacaoSaida_HJornTrabEmp_W = TearOff.VariacaoSaida_HJornTrabEmp
                End If
                Return _VariacaoSaida_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property DurJornadaMin_HJornTrabEmp() As WhereParameter
            Get
                If _DurJornadaMin_HJornTrabEmp_W Is Nothing Then
                    _DurJornadaMin_HJornTrabEmp_W = TearOff.DurJornadaMin_HJornTrabEmp
                End If
                Return _DurJornadaMin_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property TipoIntervalo_HJornTrabEmp() As WhereParameter
            Get
                If _TipoIntervalo_HJornTrabEmp_W Is Nothing Then
                    _TipoIntervalo_HJornTrabEmp_W = TearOff.TipoIntervalo_HJornTrabEmp
                End If
                Return _TipoIntervalo_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property InicioIntervalo_HJornTrabEmp() As WhereParameter
            Get
                If _InicioIntervalo_HJornTrabEmp_W Is Nothing Then
                    _InicioIntervalo_HJornTrabEmp_W = TearOff.InicioIntervalo_HJornTrabEmp
                End If
                Return _InicioIntervalo_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property TerminoIntervalo_HJornTrabEmp() As WhereParameter
            Get
                If _TerminoIntervalo_HJornTrabEmp_W Is Nothing Then
                    _TerminoIntervalo_HJornTrabEmp_W = TearOff.TerminoIntervalo_HJornTrabEmp
                End If
                Return _TerminoIntervalo_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property DurIntervaloHor_HJornTrabEmp() As WhereParameter
            Get
                If _DurIntervaloHor_HJornTrabEmp_W Is Nothing Then
                    _DurIntervaloHor_HJornTrabEmp_W = TearOff.DurIntervaloHor_HJornTrabEmp
                End If
                Return _DurIntervaloHor_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property DurIntervaloMin_HJornTrabEmp() As WhereParameter
            Get
                If _DurIntervaloMin_HJornTrabEmp_W Is Nothing Then
                    _DurIntervaloMin_HJornTrabEmp_W = TearOff.DurIntervaloMin_HJornTrabEmp
                End If
                Return _DurIntervaloMin_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_HJornTrabEmp() As WhereParameter
            Get
                If _DataAlt_HJornTrabEmp_W Is Nothing Then
                    _DataAlt_HJornTrabEmp_W = TearOff.DataAlt_HJornTrabEmp
                End If
                Return _DataAlt_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_HJornTrabEmp() As WhereParameter
            Get
                If _UsrAlt_HJornTrabEmp_W Is Nothing Then
                    _UsrAlt_HJornTrabEmp_W = TearOff.UsrAlt_HJornTrabEmp
                End If
                Return _UsrAlt_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property PerHorFlexivel_HJornTrabEmp() As WhereParameter
            Get
                If _PerHorFlexivel_HJornTrabEmp_W Is Nothing Then
                    _PerHorFlexivel_HJornTrabEmp_W = TearOff.PerHorFlexivel_HJornTrabEmp
                End If
                Return _PerHorFlexivel_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_HJornTrabEmp() As WhereParameter
            Get
                If _DataInicio_HJornTrabEmp_W Is Nothing Then
                    _DataInicio_HJornTrabEmp_W = TearOff.DataInicio_HJornTrabEmp
                End If
                Return _DataInicio_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_HJornTrabEmp() As WhereParameter
            Get
                If _DataTermino_HJornTrabEmp_W Is Nothing Then
                    _DataTermino_HJornTrabEmp_W = TearOff.DataTermino_HJornTrabEmp
                End If
                Return _DataTermino_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property CodEvento_HJornTrabEmp() As WhereParameter
            Get
                If _CodEvento_HJornTrabEmp_W Is Nothing Then
                    _CodEvento_HJornTrabEmp_W = TearOff.CodEvento_HJornTrabEmp
                End If
                Return _CodEvento_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property Acao_HJornTrabEmp() As WhereParameter
            Get
                If _Acao_HJornTrabEmp_W Is Nothing Then
                    _Acao_HJornTrabEmp_W = TearOff.Acao_HJornTrabEmp
                End If
                Return _Acao_HJornTrabEmp_W
            End Get
        End Property

        ''' <summary>
        ''' Both steps are needed. Clearing the cached fields alone would leave the old
        ''' conditions in the query. Flushing alone would let the column properties return
        ''' WhereParameter objects that are no longer part of it. After a reset, the next read
        ''' of a column property adds a fresh condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' The list must cover every cached field. A column left out would keep handing back
            ' its old WhereParameter after the flush below.
            Me._Num_HJornTrabEmp_W = Nothing
            Me._NumJorn_HJornTrabEmp_W = Nothing
            Me._CodEmp_HJornTrabEmp_W = Nothing
            Me._Desc_HJornTrabEmp_W = Nothing
            Me._TipoJornada_HJornTrabEmp_W = Nothing
            Me._DescTipoJornada_HJornTrabEmp_W = Nothing
            Me._EntraJornada_HJornTrabEmp_W = Nothing
            Me._SaidaJornada_HJornTrabEmp_W = Nothing
            Me._DurJornadaHor_HJornTrabEmp_W = Nothing
            Me._VariacaoEntrada_HJornTrabEmp_W = Nothing
            Me._VariacaoSaida_HJornTrabEmp_W = Nothing
            Me._DurJornadaMin_HJornTrabEmp_W = Nothing
            Me._TipoIntervalo_HJornTrabEmp_W = Nothing
            Me._InicioIntervalo_HJornTrabEmp_W = Nothing
            Me._TerminoIntervalo_HJornTrabEmp_W = Nothing
            Me._DurIntervaloHor_HJornTrabEmp_W = Nothing
            Me._DurIntervaloMin_HJornTrabEmp_W = Nothing
            Me._DataAlt_HJornTrabEmp_W = Nothing
            Me._UsrAlt_HJornTrabEmp_W = Nothing
            Me._PerHorFlexivel_HJornTrabEmp_W = Nothing
            Me._DataInicio_HJornTrabEmp_W = Nothing
            Me._DataTermino_HJornTrabEmp_W = Nothing
            Me._CodEvento_HJornTrabEmp_W = Nothing
            Me._Acao_HJornTrabEmp_W = Nothing
            ' FlushWhereParameters takes no arguments, so it is not limited to the cached
            ' conditions cleared above.
            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' Each field holds the condition its column property returned on first read. It is Nothing
        ''' before that and after a reset.
        ''' </summary>
        Private _Num_HJornTrabEmp_W As WhereParameter = Nothing
        Private _NumJorn_HJornTrabEmp_W As WhereParameter = Nothing
        Private _CodEmp_HJornTrabEmp_W As WhereParameter = Nothing
        Private _Desc_HJornTrabEmp_W As WhereParameter = Nothing
        Private _TipoJornada_HJornTrabEmp_W As WhereParameter = Nothing
        Private _DescTipoJornada_HJornTrabEmp_W As WhereParameter = Nothing
        Private _EntraJornada_HJornTrabEmp_W As WhereParameter = Nothing
        Private _SaidaJornada_HJornTrabEmp_W As WhereParameter = Nothing
        Private _DurJornadaHor_HJornTrabEmp_W As WhereParameter = Nothing
        Private _VariacaoEntrada_HJornTrabEmp_W As WhereParameter = Nothing
        Private _VariacaoSaida_HJornTrabEmp_W As WhereParameter = Nothing
        Private _DurJornadaMin_HJornTrabEmp_W As WhereParameter = Nothing
        Private _TipoIntervalo_HJornTrabEmp_W As WhereParameter = Nothing
        Private _InicioIntervalo_HJornTrabEmp_W As WhereParameter = Nothing
        Private _TerminoIntervalo_HJornTrabEmp_W As WhereParameter = Nothing
        Private _DurIntervaloHor_HJornTrabEmp_W As WhereParameter = Nothing
        Private _DurIntervaloMin_HJornTrabEmp_W As WhereParameter = Nothing
        Private _DataAlt_HJornTrabEmp_W As WhereParameter = Nothing
        Private _UsrAlt_HJornTrabEmp_W As WhereParameter = Nothing
        Private _PerHorFlexivel_HJornTrabEmp_W As WhereParameter = Nothing
        Private _DataInicio_HJornTrabEmp_W As WhereParameter = Nothing
        Private _DataTermino_HJornTrabEmp_W As WhereParameter = Nothing
        Private _CodEvento_HJornTrabEmp_W As WhereParameter = Nothing
        Private _Acao_HJornTrabEmp_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives every condition; the constructor sets it once.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created on first use of TearOff and kept for the life of the clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "AggregateParameter TearOff's"
    ''' <summary>
    ''' Same pattern as WhereClause, for aggregate parameters. A TearOff read adds a new
    ''' aggregate every time, and the column properties add one on first read and then reuse it.
    ''' AggregateClauseReset clears both the cache and the query's aggregate list. Aggregates
    ''' are added without the QuerySource that where conditions carry.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Each read of a TearOff property adds another aggregate on that column to the query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's class"
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Unlike the where tear-offs, the AggregateParameter is built from the column and the
            ''' parameter only, with no operand, and AddAggregateParameter receives it without a
            ''' QuerySource.
            ''' </summary>
            Public ReadOnly Property Num_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_HJornTrabEmp, Parameters.Num_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumJorn_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumJorn_HJornTrabEmp, Parameters.NumJorn_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmp_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEmp_HJornTrabEmp, Parameters.CodEmp_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_HJornTrabEmp, Parameters.Desc_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoJornada_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoJornada_HJornTrabEmp, Parameters.TipoJornada_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescTipoJornada_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescTipoJornada_HJornTrabEmp, Parameters.DescTipoJornada_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EntraJornada_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EntraJornada_HJornTrabEmp, Parameters.EntraJornada_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SaidaJornada_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SaidaJornada_HJornTrabEmp, Parameters.SaidaJornada_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DurJornadaHor_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DurJornadaHor_HJornTrabEmp, Parameters.DurJornadaHor_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VariacaoEntrada_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.VariacaoEntrada_HJornTrabEmp, Parameters.VariacaoEntrada_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VariacaoSaida_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.VariacaoSaida_HJornTrabEmp, Parameters.VariacaoSaida_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DurJornadaMin_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DurJornadaMin_HJornTrabEmp, Parameters.DurJornadaMin_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoIntervalo_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoIntervalo_HJornTrabEmp, Parameters.TipoIntervalo_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InicioIntervalo_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InicioIntervalo_HJornTrabEmp, Parameters.InicioIntervalo_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TerminoIntervalo_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TerminoIntervalo_HJornTrabEmp, Parameters.TerminoIntervalo_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DurIntervaloHor_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DurIntervaloHor_HJornTrabEmp, Parameters.DurIntervaloHor_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DurIntervaloMin_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DurIntervaloMin_HJornTrabEmp, Parameters.DurIntervaloMin_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_HJornTrabEmp, Parameters.DataAlt_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_HJornTrabEmp, Parameters.UsrAlt_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PerHorFlexivel_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PerHorFlexivel_HJornTrabEmp, Parameters.PerHorFlexivel_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_HJornTrabEmp, Parameters.DataInicio_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_HJornTrabEmp, Parameters.DataTermino_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEvento_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEvento_HJornTrabEmp, Parameters.CodEvento_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Acao_HJornTrabEmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Acao_HJornTrabEmp, Parameters.Acao_HJornTrabEmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Back reference to the clause, used only to reach its entity's Query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Added to the query on first read only; later reads return the same aggregate.
        ''' </summary>
        Public ReadOnly Property Num_HJornTrabEmp() As AggregateParameter
            Get
                ' The first read adds the aggregate through TearOff; later reads return the stored
                ' object without touching the query.
                If _Num_HJornTrabEmp_W Is Nothing Then
                    _Num_HJornTrabEmp_W = TearOff.Num_HJornTrabEmp
                End If
                Return _Num_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property NumJorn_HJornTrabEmp() As AggregateParameter
            Get
                If _NumJorn_HJornTrabEmp_W Is Nothing Then
                    _NumJorn_HJornTrabEmp_W = TearOff.NumJorn_HJornTrabEmp
                End If
                Return _NumJorn_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property CodEmp_HJornTrabEmp() As AggregateParameter
            Get
                If _CodEmp_HJornTrabEmp_W Is Nothing Then
                    _CodEmp_HJornTrabEmp_W = TearOff.CodEmp_HJornTrabEmp
                End If
                Return _CodEmp_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property Desc_HJornTrabEmp() As AggregateParameter
            Get
                If _Desc_HJornTrabEmp_W Is Nothing Then
                    _Desc_HJornTrabEmp_W = TearOff.Desc_HJornTrabEmp
                End If
                Return _Desc_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property TipoJornada_HJornTrabEmp() As AggregateParameter
            Get
                If _TipoJornada_HJornTrabEmp_W Is Nothing Then
                    _TipoJornada_HJornTrabEmp_W = TearOff.TipoJornada_HJornTrabEmp
                End If
                Return _TipoJornada_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property DescTipoJornada_HJornTrabEmp() As AggregateParameter
            Get
                If _DescTipoJornada_HJornTrabEmp_W Is Nothing Then
                    _DescTipoJornada_HJornTrabEmp_W = TearOff.DescTipoJornada_HJornTrabEmp
                End If
                Return _DescTipoJornada_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property EntraJornada_HJornTrabEmp() As AggregateParameter
            Get
                If _EntraJornada_HJornTrabEmp_W Is Nothing Then
                    _EntraJornada_HJornTrabEmp_W = TearOff.EntraJornada_HJornTrabEmp
                End If
                Return _EntraJornada_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property SaidaJornada_HJornTrabEmp() As AggregateParameter
            Get
                If _SaidaJornada_HJornTrabEmp_W Is Nothing Then
                    _SaidaJornada_HJornTrabEmp_W = TearOff.SaidaJornada_HJornTrabEmp
                End If
                Return _SaidaJornada_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property DurJornadaHor_HJornTrabEmp() As AggregateParameter
            Get
                If _DurJornadaHor_HJornTrabEmp_W Is Nothing Then
                    _DurJornadaHor_HJornTrabEmp_W = TearOff.DurJornadaHor_HJornTrabEmp
                End If
                Return _DurJornadaHor_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property VariacaoEntrada_HJornTrabEmp() As AggregateParameter
            Get
                If _VariacaoEntrada_HJornTrabEmp_W Is Nothing Then
                    _VariacaoEntrada_HJornTrabEmp_W = TearOff.VariacaoEntrada_HJornTrabEmp
                End If
                Return _VariacaoEntrada_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property VariacaoSaida_HJornTrabEmp() As AggregateParameter
            Get
                If _VariacaoSaida_HJornTrabEmp_W Is Nothing Then
                    _VariacaoSaida_HJornTrabEmp_W = TearOff.VariacaoSaida_HJornTrabEmp
                End If
                Return _VariacaoSaida_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property DurJornadaMin_HJornTrabEmp() As AggregateParameter
            Get
                If _DurJornadaMin_HJornTrabEmp_W Is Nothing Then
                    _DurJornadaMin_HJornTrabEmp_W = TearOff.DurJornadaMin_HJornTrabEmp
                End If
                Return _DurJornadaMin_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property TipoIntervalo_HJornTrabEmp() As AggregateParameter
            Get
                If _TipoIntervalo_HJornTrabEmp_W Is Nothing Then
                    _TipoIntervalo_HJornTrabEmp_W = TearOff.TipoIntervalo_HJornTrabEmp
                End If
                Return _TipoIntervalo_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property InicioIntervalo_HJornTrabEmp() As AggregateParameter
            Get
                If _InicioIntervalo_HJornTrabEmp_W Is Nothing Then
                    _InicioIntervalo_HJornTrabEmp_W = TearOff.InicioIntervalo_HJornTrabEmp
                End If
                Return _InicioIntervalo_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property TerminoIntervalo_HJornTrabEmp() As AggregateParameter
            Get
                If _TerminoIntervalo_HJornTrabEmp_W Is Nothing Then
                    _TerminoIntervalo_HJornTrabEmp_W = TearOff.TerminoIntervalo_HJornTrabEmp
                End If
                Return _TerminoIntervalo_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property DurIntervaloHor_HJornTrabEmp() As AggregateParameter
            Get
                If _DurIntervaloHor_HJornTrabEmp_W Is Nothing Then
                    _DurIntervaloHor_HJornTrabEmp_W = TearOff.DurIntervaloHor_HJornTrabEmp
                End If
                Return _DurIntervaloHor_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property DurIntervaloMin_HJornTrabEmp() As AggregateParameter
            Get
                If _DurIntervaloMin_HJornTrabEmp_W Is Nothing Then
                    _DurIntervaloMin_HJornTrabEmp_W = TearOff.DurIntervaloMin_HJornTrabEmp
                End If
                Return _DurIntervaloMin_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_HJornTrabEmp() As AggregateParameter
            Get
                If _DataAlt_HJornTrabEmp_W Is Nothing Then
                    _DataAlt_HJornTrabEmp_W = TearOff.DataAlt_HJornTrabEmp
                End If
                Return _DataAlt_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_HJornTrabEmp() As AggregateParameter
            Get
                If _UsrAlt_HJornTrabEmp_W Is Nothing Then
                    _UsrAlt_HJornTrabEmp_W = TearOff.UsrAlt_HJornTrabEmp
                End If
                Return _UsrAlt_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property PerHorFlexivel_HJornTrabEmp() As AggregateParameter
            Get
                If _PerHorFlexivel_HJornTrabEmp_W Is Nothing Then
                    _PerHorFlexivel_HJornTrabEmp_W = TearOff.PerHorFlexivel_HJornTrabEmp
                End If
                Return _PerHorFlexivel_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property DataInicio_HJornTrabEmp() As AggregateParameter
            Get
                If _DataInicio_HJornTrabEmp_W Is Nothing Then
                    _DataInicio_HJornTrabEmp_W = TearOff.DataInicio_HJornTrabEmp
                End If
                Return _DataInicio_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property DataTermino_HJornTrabEmp() As AggregateParameter
            Get
                If _DataTermino_HJornTrabEmp_W Is Nothing Then
                    _DataTermino_HJornTrabEmp_W = TearOff.DataTermino_HJornTrabEmp
                End If
                Return _DataTermino_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property CodEvento_HJornTrabEmp() As AggregateParameter
            Get
                If _CodEvento_HJornTrabEmp_W Is Nothing Then
                    _CodEvento_HJornTrabEmp_W = TearOff.CodEvento_HJornTrabEmp
                End If
                Return _CodEvento_HJornTrabEmp_W
            End Get
        End Property

        Public ReadOnly Property Acao_HJornTrabEmp() As AggregateParameter
            Get
                If _Acao_HJornTrabEmp_W Is Nothing Then
                    _Acao_HJornTrabEmp_W = TearOff.Acao_HJornTrabEmp
                End If
                Return _Acao_HJornTrabEmp_W
            End Get
        End Property

        ''' <summary>
        ''' The cached fields and the query's aggregate list are cleared together. Otherwise the
        ''' properties would hand back aggregates the query no longer uses.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Mirrors WhereClauseReset field for field, and it must list all 24 cached aggregate
            ' fields declared below.
            Me._Num_HJornTrabEmp_W = Nothing
            Me._NumJorn_HJornTrabEmp_W = Nothing
            Me._CodEmp_HJornTrabEmp_W = Nothing
            Me._Desc_HJornTrabEmp_W = Nothing
            Me._TipoJornada_HJornTrabEmp_W = Nothing
            Me._DescTipoJornada_HJornTrabEmp_W = Nothing
            Me._EntraJornada_HJornTrabEmp_W = Nothing
            Me._SaidaJornada_HJornTrabEmp_W = Nothing
            Me._DurJornadaHor_HJornTrabEmp_W = Nothing
            Me._VariacaoEntrada_HJornTrabEmp_W = Nothing
            Me._VariacaoSaida_HJornTrabEmp_W = Nothing
            Me._DurJornadaMin_HJornTrabEmp_W = Nothing
            Me._TipoIntervalo_HJornTrabEmp_W = Nothing
            Me._InicioIntervalo_HJornTrabEmp_W = Nothing
            Me._TerminoIntervalo_HJornTrabEmp_W = Nothing
            Me._DurIntervaloHor_HJornTrabEmp_W = Nothing
            Me._DurIntervaloMin_HJornTrabEmp_W = Nothing
            Me._DataAlt_HJornTrabEmp_W = Nothing
            Me._UsrAlt_HJornTrabEmp_W = Nothing
            Me._PerHorFlexivel_HJornTrabEmp_W = Nothing
            Me._DataInicio_HJornTrabEmp_W = Nothing
            Me._DataTermino_HJornTrabEmp_W = Nothing
            Me._CodEvento_HJornTrabEmp_W = Nothing
            Me._Acao_HJornTrabEmp_W = Nothing
            ' FlushAggregateParameters takes no arguments, so it is not limited to the cached
            ' aggregates cleared above.
            Me._entity.Query.FlushAggregateParameters()
        End Sub

        ''' <summary>
        ''' Same lifecycle as the where cache: Nothing until the first read, and Nothing again after
        ''' AggregateClauseReset.
        ''' </summary>
        Private _Num_HJornTrabEmp_W As AggregateParameter = Nothing
        Private _NumJorn_HJornTrabEmp_W As AggregateParameter = Nothing
        Private _CodEmp_HJornTrabEmp_W As AggregateParameter = Nothing
        Private _Desc_HJornTrabEmp_W As AggregateParameter = Nothing
        Private _TipoJornada_HJornTrabEmp_W As AggregateParameter = Nothing
        Private _DescTipoJornada_HJornTrabEmp_W As AggregateParameter = Nothing
        Private _EntraJornada_HJornTrabEmp_W As AggregateParameter = Nothing
        Private _SaidaJornada_HJornTrabEmp_W As AggregateParameter = Nothing
        Private _DurJornadaHor_HJornTrabEmp_W As AggregateParameter = Nothing
        Private _VariacaoEntrada_HJornTrabEmp_W As AggregateParameter = Nothing
        Private _VariacaoSaida_HJornTrabEmp_W As AggregateParameter = Nothing
        Private _DurJornadaMin_HJornTrabEmp_W As AggregateParameter = Nothing
        Private _TipoIntervalo_HJornTrabEmp_W As AggregateParameter = Nothing
        Private _InicioIntervalo_HJornTrabEmp_W As AggregateParameter = Nothing
        Private _TerminoIntervalo_HJornTrabEmp_W As AggregateParameter = Nothing
        Private _DurIntervaloHor_HJornTrabEmp_W As AggregateParameter = Nothing
        Private _DurIntervaloMin_HJornTrabEmp_W As AggregateParameter = Nothing
        Private _DataAlt_HJornTrabEmp_W As AggregateParameter = Nothing
        Private _UsrAlt_HJornTrabEmp_W As AggregateParameter = Nothing
        Private _PerHorFlexivel_HJornTrabEmp_W As AggregateParameter = Nothing
        Private _DataInicio_HJornTrabEmp_W As AggregateParameter = Nothing
        Private _DataTermino_HJornTrabEmp_W As AggregateParameter = Nothing
        Private _CodEvento_HJornTrabEmp_W As AggregateParameter = Nothing
        Private _Acao_HJornTrabEmp_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

#Region "JoinParameter TearOff's"
    ''' <summary>
    ''' Wraps one JoinParameter from the entity's join list. The conditions and result columns live
    ''' in that JoinParameter; this class adds typed column access and a per-instance cache.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Keeps the JoinParameter as given. JoinsProxy passes the one it finds by alias.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The TearOff wraps the same JoinParameter, so conditions added through it and through
        ''' AddJoinCondition end up in one collection keyed by column text.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' Built around the same JoinParameter as this clause, not around the clause, so
                ' the tear-off cannot see this clause's cached fields.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Delegates to the JoinParameter, so result columns added through any JoinClause for the
        ''' same alias accumulate in one place.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears result columns on the shared JoinParameter, which every JoinClause wrapping it
        ''' shares.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition from the JoinParameter itself, so every JoinClause wrapping
        ''' it sees the change.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Protected, so only JoinClause and classes derived from it can call this. The shared
            ' collection is cleared before the cache fields. _tearOff is left alone because it
            ' holds only the JoinParameter, not any condition.
            _joinparameter.JoinConditions.Clear()
            _Num_HJornTrabEmp_J = Nothing
            _NumJorn_HJornTrabEmp_J = Nothing
            _CodEmp_HJornTrabEmp_J = Nothing
            _Desc_HJornTrabEmp_J = Nothing
            _TipoJornada_HJornTrabEmp_J = Nothing
            _DescTipoJornada_HJornTrabEmp_J = Nothing
            _EntraJornada_HJornTrabEmp_J = Nothing
            _SaidaJornada_HJornTrabEmp_J = Nothing
            _DurJornadaHor_HJornTrabEmp_J = Nothing
            _VariacaoEntrada_HJornTrabEmp_J = Nothing
            _VariacaoSaida_HJornTrabEmp_J = Nothing
            _DurJornadaMin_HJornTrabEmp_J = Nothing
            _TipoIntervalo_HJornTrabEmp_J = Nothing
            _InicioIntervalo_HJornTrabEmp_J = Nothing
            _TerminoIntervalo_HJornTrabEmp_J = Nothing
            _DurIntervaloHor_HJornTrabEmp_J = Nothing
            _DurIntervaloMin_HJornTrabEmp_J = Nothing
            _DataAlt_HJornTrabEmp_J = Nothing
            _UsrAlt_HJornTrabEmp_J = Nothing
            _PerHorFlexivel_HJornTrabEmp_J = Nothing
            _DataInicio_HJornTrabEmp_J = Nothing
            _DataTermino_HJornTrabEmp_J = Nothing
            _CodEvento_HJornTrabEmp_J = Nothing
            _Acao_HJornTrabEmp_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns an existing condition or creates one. FromJoinClause decides whether the key is
        ''' qualified by another join's alias, ColumnParameter supplies the column and its type, and
        ''' Operand is used only when a new condition is created.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _HistoricoJornTrabEmp.JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String
            ' Key example: a ColumnParameter named "@CodEmp_HJornTrabEmp" with no FromJoinClause
            ' gives "CodEmp_HJornTrabEmp", the same text TearOffJoinParameter uses, so both paths
            ' share one condition. A FromJoinClause with alias T2 gives
            ' "[T2].[CodEmp_HJornTrabEmp]", which is a separate entry.
            If FromJoinClause Is Nothing Then
                ' Replace removes every "@", not only the leading one. The column names here
                ' contain none, so only the prefix is dropped.
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Reading the private _joinparameter of another instance is allowed because VB
                ' grants access to private members of any instance of the same class.
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' The text key keeps one condition per column and alias. Calling again with the
            ' same pair returns the first condition instead of adding a second.
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                ' When the key already exists, the Operand argument is ignored, and the caller
                ' gets back the condition with whatever operand it was created with.
                condition = _joinparameter.JoinConditions(columnName)
            Else
                ' Conditions made here pass an empty string and Nothing for the remaining
                ' arguments. The ones from TearOffJoinParameter pass the table name as the
                ' last argument instead.
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If
            Return condition
        End Function

#Region "TearOffJoinParameter class"
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Holds the JoinParameter directly, so each property reads and adds to its
            ''' JoinConditions collection.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Keyed by the bare column name, so reading this again returns the stored
            ''' condition instead of adding a duplicate. A condition created here always starts
            ''' with Equal. The last argument is the literal table name, which must match
            ''' QuerySource.
            ''' </summary>
            Public ReadOnly Property Num_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.Num_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.Num_HJornTrabEmp, Parameters.Num_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumJorn_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumJorn_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumJorn_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.NumJorn_HJornTrabEmp, Parameters.NumJorn_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEmp_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodEmp_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodEmp_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.CodEmp_HJornTrabEmp, Parameters.CodEmp_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Desc_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.Desc_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.Desc_HJornTrabEmp, Parameters.Desc_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoJornada_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoJornada_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.TipoJornada_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.TipoJornada_HJornTrabEmp, Parameters.TipoJornada_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescTipoJornada_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DescTipoJornada_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.DescTipoJornada_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.DescTipoJornada_HJornTrabEmp, Parameters.DescTipoJornada_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property EntraJornada_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.EntraJornada_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.EntraJornada_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.EntraJornada_HJornTrabEmp, Parameters.EntraJornada_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property SaidaJornada_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.SaidaJornada_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.SaidaJornada_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.SaidaJornada_HJornTrabEmp, Parameters.SaidaJornada_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DurJornadaHor_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DurJornadaHor_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.DurJornadaHor_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.DurJornadaHor_HJornTrabEmp, Parameters.DurJornadaHor_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property VariacaoEntrada_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.VariacaoEntrada_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.VariacaoEntrada_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.VariacaoEntrada_HJornTrabEmp, Parameters.VariacaoEntrada_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property VariacaoSaida_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.VariacaoSaida_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.VariacaoSaida_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.VariacaoSaida_HJornTrabEmp, Parameters.VariacaoSaida_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DurJornadaMin_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DurJornadaMin_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.DurJornadaMin_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.DurJornadaMin_HJornTrabEmp, Parameters.DurJornadaMin_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoIntervalo_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoIntervalo_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.TipoIntervalo_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.TipoIntervalo_HJornTrabEmp, Parameters.TipoIntervalo_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property InicioIntervalo_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.InicioIntervalo_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.InicioIntervalo_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.InicioIntervalo_HJornTrabEmp, Parameters.InicioIntervalo_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TerminoIntervalo_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TerminoIntervalo_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.TerminoIntervalo_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.TerminoIntervalo_HJornTrabEmp, Parameters.TerminoIntervalo_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DurIntervaloHor_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DurIntervaloHor_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.DurIntervaloHor_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.DurIntervaloHor_HJornTrabEmp, Parameters.DurIntervaloHor_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DurIntervaloMin_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DurIntervaloMin_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.DurIntervaloMin_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.DurIntervaloMin_HJornTrabEmp, Parameters.DurIntervaloMin_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataAlt_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.DataAlt_HJornTrabEmp, Parameters.DataAlt_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrAlt_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.UsrAlt_HJornTrabEmp, Parameters.UsrAlt_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PerHorFlexivel_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PerHorFlexivel_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.PerHorFlexivel_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.PerHorFlexivel_HJornTrabEmp, Parameters.PerHorFlexivel_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataInicio_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.DataInicio_HJornTrabEmp, Parameters.DataInicio_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataTermino_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataTermino_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.DataTermino_HJornTrabEmp, Parameters.DataTermino_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodEvento_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodEvento_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodEvento_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.CodEvento_HJornTrabEmp, Parameters.CodEvento_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Acao_HJornTrabEmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Acao_HJornTrabEmp) Then
                        where = Me._clause.JoinConditions(ColumnNames.Acao_HJornTrabEmp)
                    Else
                        where = New JoinCondition(ColumnNames.Acao_HJornTrabEmp, Parameters.Acao_HJornTrabEmp, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoJornTrabEmp")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The join being built; every condition property works on its JoinConditions.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Cached in this JoinClause after the first read. JoinsProxy builds a new JoinClause
        ''' per lookup, so the cache only helps while the same clause is kept in a variable.
        ''' </summary>
        Public ReadOnly Property Num_HJornTrabEmp() As JoinCondition
            Get
                ' The tear-off already returns a stored condition by key, so this cache mainly
                ' saves the dictionary lookups on repeated reads of the same clause object.
                If Me._Num_HJornTrabEmp_J Is Nothing Then
                    _Num_HJornTrabEmp_J = TearOff.Num_HJornTrabEmp
                End If
                Return _Num_HJornTrabEmp_J
            End Get
        End Property

        Public ReadOnly Property NumJorn_HJornTrabEmp() As JoinCondition
            Get
                If Me._NumJorn_HJornTrabEmp_J Is Nothing Then
                    _NumJorn_HJornTrabEmp_J = TearOff.NumJorn_HJornTrabEmp
                End If
                Return _NumJorn_HJornTrabEmp_J
            End Get
        End Property

        Public ReadOnly Property CodEmp_HJornTrabEmp() As JoinCondition
            Get
                If Me._CodEmp_HJornTrabEmp_J Is Nothing Then
                    _CodEmp_HJornTrabEmp_J = TearOff.CodEmp_HJornTrabEmp
                End If
                Return _CodEmp_HJornTrabEmp_J
            End Get
        End Property

        Public ReadOnly Property Desc_HJornTrabEmp() As JoinCondition
            Get
                If Me._Desc_HJornTrabEmp_J Is Nothing Then
                    _Desc_HJornTrabEmp_J = TearOff.Desc_HJornTrabEmp
                End If
                Return _Desc_HJornTrabEmp_J
            End Get
        End Property

        Public ReadOnly Property TipoJornada_HJornTrabEmp() As JoinCondition
            Get
                If Me._TipoJornada_HJornTrabEmp_J Is Nothing Then
                    _TipoJornada_HJornTrabEmp_J = TearOff.TipoJornada_HJornTrabEmp
                End If
                Return _TipoJornada_HJornTrabEmp_J
            End Get
        End Property

        Public ReadOnly Property DescTipoJornada_HJornTrabEmp() As JoinCondition
            Get
                If Me._DescTipoJornada_HJornTrabEmp_J Is Nothing Then
                    _DescTipoJornada_HJornTrabEmp_J = TearOff.DescTipoJornada_HJornTrabEmp
                End If
                Return _DescTipoJornada_HJornTrabEmp_J
            End Get
        End Property

        Public ReadOnly Property EntraJornada_HJornTrabEmp() As JoinCondition
            Get
                If Me._EntraJornada_HJornTrabEmp_J Is Nothing Then
                    _EntraJornada_HJornTrabEmp_J = TearOff.EntraJornada_HJornTrabEmp
                End If
                Return _EntraJornada_HJornTrabEmp_J
            End Get
        End Property

        Public ReadOnly Property SaidaJornada_HJornTrabEmp() As JoinCondition
            Get
                If Me._SaidaJornada_HJornTrabEmp_J Is Nothing Then
                    _SaidaJornada_HJornTrabEmp_J = TearOff.SaidaJornada_HJornTrabEmp
                End If
                Return _SaidaJornada_HJornTrabEmp_J
            End Get
        End Property

        Public ReadOnly Property DurJornadaHor_HJornTrabEmp() As JoinCondition
            Get
                If Me._DurJornadaHor_HJornTrabEmp_J Is Nothing Then
                    _DurJornadaHor_HJornTrabEmp_J = TearOff.DurJornadaHor_HJornTrabEmp
                End If
                Return _DurJornadaHor_HJornTrabEmp_J
            End Get
        End Property

        Public ReadOnly Property VariacaoEntrada_HJornTrabEmp() As JoinCondition
            Get
                If Me._VariacaoEntrada_HJornTrabEmp_J Is Nothing Then
                    _VariacaoEntrada_HJornTrabEmp_J = TearOff.VariacaoEntrada_HJornTrabEmp
                End If
                Return _VariacaoEntrada_HJornTrabEmp_J
            End Get
        End Property

        Public ReadOnly Property VariacaoSaida_HJornTrabEmp() As JoinCondition
            Get
                If Me._VariacaoSaida_HJornTrabEmp_J Is Nothing Then
                    _VariacaoSaida_HJornTrabEmp_J = TearOff.VariacaoSaida_HJornTrabEmp
                End If
                Return _VariacaoSaida_HJornTrabEmp_J
            End Get
        End Property

        Public ReadOnly Property DurJornadaMin_HJornTrabEmp() As JoinCondition
            Get
                If Me._DurJornadaMin_HJornTrabEmp_J Is Nothing Then
                    _DurJornadaMin_HJornTrabEmp_J = TearOff.DurJornadaMin_HJornTrabEmp
                End If
                Return _DurJornadaMin_HJornTrabEmp_J
            End Get
        End Property

        Public ReadOnly Property TipoIntervalo_HJornTrabEmp() As JoinCondition
            Get
                If Me._TipoIntervalo_HJornTrabEmp_J Is Nothing Then
                    _TipoIntervalo_HJornTrabEmp_J = TearOff.TipoIntervalo_HJornTrabEmp
                End If
                Return _TipoIntervalo_HJornTrabEmp_J
            End Get
        End Property

        Public ReadOnly Property InicioIntervalo_HJornTrabEmp() As JoinCondition
            Get
                If Me._InicioIntervalo_HJornTrabEmp_J Is Nothing Then
                    _InicioIntervalo_HJornTrabEmp_J = TearOff.InicioIntervalo_HJornTrabEmp
                End If
                Return _InicioIntervalo_HJornTrabEmp_J
            End Get
        End Property

        Public ReadOnly Property TerminoIntervalo_HJornTrabEmp() As JoinCondition
            Get
                If Me._TerminoIntervalo_HJornTrabEmp_J Is Nothing Then
                    _TerminoIntervalo_HJornTrabEmp_J = TearOff.TerminoIntervalo_HJornTrabEmp
                End If
                Return _TerminoIntervalo_HJornTrabEmp_J
            End Get
        End Property

        Public ReadOnly Property DurIntervaloHor_HJornTrabEmp() As JoinCondition
            Get
                If Me._DurIntervaloHor_HJornTrabEmp_J Is Nothing Then
                    _DurIntervaloHor_HJornTrabEmp_J = TearOff.DurIntervaloHor_HJornTrabEmp
                End If
                Return _DurIntervaloHor_HJornTrabEmp_J
            End Get
        End Property

        Public ReadOnly Property DurIntervaloMin_HJornTrabEmp() As JoinCondition
            Get
                If Me._DurIntervaloMin_HJornTrabEmp_J Is Nothing Then
                    _DurIntervaloMin_HJornTrabEmp_J = TearOff.DurIntervaloMin_HJornTrabEmp
                End If
                Return _DurIntervaloMin_HJornTrabEmp_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_HJornTrabEmp() As JoinCondition
            Get
                If Me._DataAlt_HJornTrabEmp_J Is Nothing Then
                    _DataAlt_HJornTrabEmp_J = TearOff.DataAlt_HJornTrabEmp
                End If
                Return _DataAlt_HJornTrabEmp_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_HJornTrabEmp() As JoinCondition
            Get
                If Me._UsrAlt_HJornTrabEmp_J Is Nothing Then
                    _UsrAlt_HJornTrabEmp_J = TearOff.UsrAlt_HJornTrabEmp
                End If
                Return _UsrAlt_HJornTrabEmp_J
            End Get
        End Property

        Public ReadOnly Property PerHorFlexivel_HJornTrabEmp() As JoinCondition
            Get
                If Me._PerHorFlexivel_HJornTrabEmp_J Is Nothing Then
                    _PerHorFlexivel_HJornTrabEmp_J = TearOff.PerHorFlexivel_HJornTrabEmp
                End If
                Return _PerHorFlexivel_HJornTrabEmp_J
            End Get
        End Property

        Public ReadOnly Property DataInicio_HJornTrabEmp() As JoinCondition
            Get
                If Me._DataInicio_HJornTrabEmp_J Is Nothing Then
                    _DataInicio_HJornTrabEmp_J = TearOff.DataInicio_HJornTrabEmp
                End If
                Return _DataInicio_HJornTrabEmp_J
            End Get
        End Property

        Public ReadOnly Property DataTermino_HJornTrabEmp() As JoinCondition
            Get
                If Me._DataTermino_HJornTrabEmp_J Is Nothing Then
                    _DataTermino_HJornTrabEmp_J = TearOff.DataTermino_HJornTrabEmp
                End If
                Return _DataTermino_HJornTrabEmp_J
            End Get
        End Property

        Public ReadOnly Property CodEvento_HJornTrabEmp() As JoinCondition
            Get
                If Me._CodEvento_HJornTrabEmp_J Is Nothing Then
                    _CodEvento_HJornTrabEmp_J = TearOff.CodEvento_HJornTrabEmp
                End If
                Return _CodEvento_HJornTrabEmp_J
            End Get
        End Property

        Public ReadOnly Property Acao_HJornTrabEmp() As JoinCondition
            Get
                If Me._Acao_HJornTrabEmp_J Is Nothing Then
                    _Acao_HJornTrabEmp_J = TearOff.Acao_HJornTrabEmp
                End If
                Return _Acao_HJornTrabEmp_J
            End Get
        End Property

        ''' <summary>
        ''' Cleared by ClearJoinConditions; otherwise each field keeps its condition for as long as
        ''' this JoinClause object lives.
        ''' </summary>
        Private _Num_HJornTrabEmp_J As JoinCondition = Nothing
        Private _NumJorn_HJornTrabEmp_J As JoinCondition = Nothing
        Private _CodEmp_HJornTrabEmp_J As JoinCondition = Nothing
        Private _Desc_HJornTrabEmp_J As JoinCondition = Nothing
        Private _TipoJornada_HJornTrabEmp_J As JoinCondition = Nothing
        Private _DescTipoJornada_HJornTrabEmp_J As JoinCondition = Nothing
        Private _EntraJornada_HJornTrabEmp_J As JoinCondition = Nothing
        Private _SaidaJornada_HJornTrabEmp_J As JoinCondition = Nothing
        Private _DurJornadaHor_HJornTrabEmp_J As JoinCondition = Nothing
        Private _VariacaoEntrada_HJornTrabEmp_J As JoinCondition = Nothing
        Private _VariacaoSaida_HJornTrabEmp_J As JoinCondition = Nothing
        Private _DurJornadaMin_HJornTrabEmp_J As JoinCondition = Nothing
        Private _TipoIntervalo_HJornTrabEmp_J As JoinCondition = Nothing
        Private _InicioIntervalo_HJornTrabEmp_J As JoinCondition = Nothing
        Private _TerminoIntervalo_HJornTrabEmp_J As JoinCondition = Nothing
        Private _DurIntervaloHor_HJornTrabEmp_J As JoinCondition = Nothing
        Private _DurIntervaloMin_HJornTrabEmp_J As JoinCondition = Nothing
        Private _DataAlt_HJornTrabEmp_J As JoinCondition = Nothing
        Private _UsrAlt_HJornTrabEmp_J As JoinCondition = Nothing
        Private _PerHorFlexivel_HJornTrabEmp_J As JoinCondition = Nothing
        Private _DataInicio_HJornTrabEmp_J As JoinCondition = Nothing
        Private _DataTermino_HJornTrabEmp_J As JoinCondition = Nothing
        Private _CodEvento_HJornTrabEmp_J As JoinCondition = Nothing
        Private _Acao_HJornTrabEmp_J As JoinCondition = Nothing

        ''' <summary>
        ''' The shared join definition. Several JoinClause objects can wrap the same one, because
        ''' JoinsProxy creates a new clause on each lookup.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Created on the first read of TearOff.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
    End Class

#Region "JoinProxyClass"
    ''' <summary>
    ''' Extends the base join list so that a lookup by alias returns this table's JoinClause, with
    ''' typed column access.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing when no join has this alias, so check the result before use. Every
        ''' read wraps the JoinParameter in a new JoinClause, so that clause's cached condition
        ''' fields do not carry over between reads. The conditions themselves live in the
        ''' JoinParameter and are found again by column text.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As _HistoricoJornTrabEmp.JoinClause
            Get
                ' Contains is tested first, so an unknown alias gives Nothing instead of reaching
                ' MyBase.Item with a missing key.
                If MyBase.Contains(JoinedAlias) Then
                    ' Two reads of Joins("T2") produce two JoinClause objects over one
                    ' JoinParameter. A condition added through the first is found by the second
                    ' through the shared JoinConditions, though the second's cached fields start
                    ' empty.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property
    End Class
#End Region

#End Region

    ''' <summary>
    ''' Builds the INSERT for one row; the new identity value comes back through the
    ''' Num_HJornTrabEmp parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        ' A new command each time, so the direction set on the key parameter below applies only to
        ' this command.
        Dim cmd As Command = New CommandClass()
        ' sCols and sVals grow in step, one bracketed name and one ? per non-key parameter, so
        ' both end with the same count, 23.
        Dim sCols As StringBuilder = New StringBuilder()
        Dim sVals As StringBuilder = New StringBuilder()
        ' adCmdText tells ADO that CommandText is an SQL statement to run as written.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The parameters must be in cmd before the loop, because the column list is derived from
        ' them.
        Me.CreateParameters(cmd)
        Dim param As Parameter
        For Each param In cmd.Parameters
            ' The identity key is kept out of the column list because GetIdentityField names
            ' it as the column the database fills. Column names are taken from parameter names
            ' with "@" removed. Each parameter must therefore be named "@" plus the exact
            ' column name, or the INSERT names a column that does not exist.
            If param.Name <> Parameters.Num_HJornTrabEmp.Name Then
                ' Brackets quote each name as an SQL Server identifier. Every entry ends with a
                ' comma, and the final one is trimmed once after the loop.
                sCols.Append("[")
                sCols.Append(param.Name.Replace("@", ""))
                sCols.Append("],")
                ' One positional marker per column, bound in parameter order. That is why the key,
                ' excluded from this list, must come last and take the extra mark after SELECT.
                sVals.Append("?,")
            End If
        Next

        Dim p As Parameter = New ParameterClass()
        ' Set as output so the value from SCOPE_IDENTITY() comes back in this parameter after
        ' execution. It is looked up by name, so the name must match the one in Parameters
        ' exactly.
        cmd.Parameters(Parameters.Num_HJornTrabEmp.Name).Direction = ParameterDirectionEnum.adParamOutput
        ' One command text holds the INSERT and then SELECT ? = SCOPE_IDENTITY(). ADO binds
        ' the ? marks by position. The first 23 marks take the non-key parameters in the order
        ' CreateParameters appended them. The last mark, passed here as the fourth format
        ' argument, takes Num_HJornTrabEmp, which is appended last and set to output.
        ' SCOPE_IDENTITY() returns the identity made in the current scope, so an insert done
        ' by a trigger on another table does not change the value read back. ToString(0,
        ' Length - 1) drops the trailing comma: "[A],[B]," becomes "[A],[B]". The builders are
        ' never empty here, because CreateParameters always appends 23 non-key parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, sCols.ToString(0, sCols.Length - 1), sVals.ToString(0, sVals.Length - 1), "?"})
        ' The resulting text, abbreviated, is INSERT INTO [HistoricoJornTrabEmp]
        ' ([NumJorn_HJornTrabEmp],[CodEmp_HJornTrabEmp],...,[Acao_HJornTrabEmp]) VALUES
        ' (?,?,...,?)  SELECT ? = SCOPE_IDENTITY(), with 23 marks in VALUES and one more after
        ' SELECT.
        Return cmd
    End Function

    ''' <summary>
    ''' Uses all 24 parameters, key last, in the order CreateParameters appends them.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        ' No parameter direction is changed here, unlike GetInsertCommand, where the key becomes
        ' an output.
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        ' GetSQLUpdate builds the text from cmd.Parameters, so the parameters must be appended
        ' before this line.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is appended, so the statement acts on a single key value. As in
    ''' LoadByPrimaryKey, the text from CriaDeclaracaoParametros comes first, the DELETE
    ''' follows, and the key predicate is appended last.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim where As New StringBuilder()

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Appended before the declaration text is built, because CriaDeclaracaoParametros reads
        ' cmd to produce it.
        cmd.Parameters.Append(Parameters.Num_HJornTrabEmp)

        ' The Command is passed here, while LoadByPrimaryKey passes a ListDictionary; in both
        ' cases the only entry is the key parameter.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' += keeps the declaration text already in CommandText and appends the DELETE after it,
        ' with QuerySource bracketed as in every statement here except LoadAll.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Appends every column parameter to cmd, and the order is part of the contract.
    ''' GetInsertCommand pairs columns and ? marks by position and relies on Num_HJornTrabEmp
    ''' being the last parameter. A new column needs its parameter added here above the key
    ''' line, plus a typed property, a Parameters entry and both column-name entries.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        ' The order of these Append calls is the order of the columns and the ? marks in the
        ' INSERT. Moving a line changes both lists the same way, so they stay paired, as long as
        ' the key remains last.
        cmd.Parameters.Append(Parameters.NumJorn_HJornTrabEmp)
        cmd.Parameters.Append(Parameters.CodEmp_HJornTrabEmp)
        cmd.Parameters.Append(Parameters.Desc_HJornTrabEmp)
        cmd.Parameters.Append(Parameters.TipoJornada_HJornTrabEmp)
        cmd.Parameters.Append(Parameters.DescTipoJornada_HJornTrabEmp)
        cmd.Parameters.Append(Parameters.EntraJornada_HJornTrabEmp)
        cmd.Parameters.Append(Parameters.SaidaJornada_HJornTrabEmp)
        cmd.Parameters.Append(Parameters.DurJornadaHor_HJornTrabEmp)
        cmd.Parameters.Append(Parameters.VariacaoEntrada_HJornTrabEmp)
        cmd.Parameters.Append(Parameters.VariacaoSaida_HJornTrabEmp)
        cmd.Parameters.Append(Parameters.DurJornadaMin_HJornTrabEmp)
        cmd.Parameters.Append(Parameters.TipoIntervalo_HJornTrabEmp)
        cmd.Parameters.Append(Parameters.InicioIntervalo_HJornTrabEmp)
        cmd.Parameters.Append(Parameters.TerminoIntervalo_HJornTrabEmp)
        cmd.Parameters.Append(Parameters.DurIntervaloHor_HJornTrabEmp)
        cmd.Parameters.Append(Parameters.DurIntervaloMin_HJornTrabEmp)
        cmd.Parameters.Append(Parameters.DataAlt_HJornTrabEmp)
        cmd.Parameters.Append(Parameters.UsrAlt_HJornTrabEmp)
        cmd.Parameters.Append(Parameters.PerHorFlexivel_HJornTrabEmp)
        cmd.Parameters.Append(Parameters.DataInicio_HJornTrabEmp)
        cmd.Parameters.Append(Parameters.DataTermino_HJornTrabEmp)
        cmd.Parameters.Append(Parameters.CodEvento_HJornTrabEmp)
        cmd.Parameters.Append(Parameters.Acao_HJornTrabEmp)

        ' Must stay last. The final ? of the INSERT text, in SELECT ? = SCOPE_IDENTITY(),
        ' binds to the last parameter, and GetSQLUpdate receives the same list with the key at
        ' the end.
        cmd.Parameters.Append(Parameters.Num_HJornTrabEmp)

    End Sub

    ''' <summary>
    ''' The primary key is this single column. It must be the same name as GetIdentityField and
    ''' ColumnNames.Num_HJornTrabEmp.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' A new array is built on each call, so a caller that changes the returned array does not
        ' affect later calls.
        Return New String() {"Num_HJornTrabEmp"}
    End Function

    ''' <summary>
    ''' The column named here is the one the INSERT leaves out of its column list and reads back
    ''' after the insert.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_HJornTrabEmp"
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based index by rewinding and stepping forward, so the cost
    ''' grows with the index. An index at or past RowCount steps RowCount - 1 times and leaves
    ''' the cursor on the last row: with 3 rows, Item(5) rewinds and moves 2 times. Item(2) on 3
    ''' rows rewinds and moves twice, onto the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' RowCount is the number of loaded rows, so an index equal to RowCount is already past the
        ' end: with 3 rows, the valid indexes are 0 to 2.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' The range 0 To RowCount - 2 runs RowCount - 1 times. With no rows it is 0 To -2,
            ' which is empty, so only Rewind runs.
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            ' Index 0 and any negative index both land on the first row.
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                ' The upper bound Index - 1 gives exactly Index moves: Index 1 moves once, onto
                ' the second row.
                For i As Integer = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub

#Region "Enterprise Methods"

    ''' <summary>
    ''' Runs the required-value checks before any write. AddNew, Insert and Alter all call it,
    ''' so a rule added to ValidaDadosNotNull applies to all three.
    ''' </summary>
    Private Sub ValidaDados(ByVal objHistoricoJornTrabEmpInfo As HistoricoJornTrabEmpInfo)
        Try
            ' The Catch only rethrows, so callers see exactly what ValidaDadosNotNull throws.
            ValidaDadosNotNull(objHistoricoJornTrabEmpInfo)
        Catch ex As Exception
            ' Throw without an argument rethrows the same exception and keeps its stack trace.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_HJornTrabEmp As Long)
        'esta validacao, usa-se quando uma coluna da tabela em questao
        'eh FK de outras tabelas do banco, deve se recuperar (usando Aggregate)
        'se existe FK em alguma tabela, assim nao permitindo a delecao
    End Sub

    'Esta funcao tem como objetivo verificar se o valor da coluna Contem
    'na funcao esta somente se estuda a questao de colunas NOT NULL
    'se for decidido que a coluna NAO DEVE ser not null, dever ser removida esta regra daqui
    Private Sub ValidaDadosNotNull(ByVal objHistoricoJornTrabEmpInfo As HistoricoJornTrabEmpInfo)
        ' Collects the names of missing columns, each followed by a comma. With
        ' Desc_HJornTrabEmp and UsrAlt_HJornTrabEmp both missing it ends as
        ' "Desc_HJornTrabEmp,UsrAlt_HJornTrabEmp,", so all missing columns are reported in one
        ' exception.
        Dim ColunasNulas As String = ""
        ' A Nothing info object fails at the first property read with NullReferenceException,
        ' which the Catch rethrows like any other exception.
        Try

            ' Only Nothing counts as missing; an empty string passes this check.
            If objHistoricoJornTrabEmpInfo.Desc_HJornTrabEmp Is Nothing Then
                ' The order of the checks fixes the order of names in the list: Desc_HJornTrabEmp,
                ' then DataAlt_HJornTrabEmp, then UsrAlt_HJornTrabEmp.
                ColunasNulas += "Desc_HJornTrabEmp" & ","
            End If

            ' DataAlt is a Date and cannot be Nothing. A missing value is therefore recognised
            ' by comparing with midnight as returned by CDate.
            If objHistoricoJornTrabEmpInfo.DataAlt_HJornTrabEmp = CDate("#12:00:00 AM#") Then
                ColunasNulas += "DataAlt_HJornTrabEmp" & ","
            End If

            If objHistoricoJornTrabEmpInfo.UsrAlt_HJornTrabEmp Is Nothing Then
                ColunasNulas += "UsrAlt_HJornTrabEmp" & ","
            End If

            ' Raised once, after every check has run, with an empty first argument and the
            ' list as the second.
            If ColunasNulas <> "" Then
                ' Thrown inside the Try and rethrown as is by the Catch, so callers receive
                ' ExceptionValoresInvalidos carrying the comma-terminated list.
                Throw New ExceptionValoresInvalidos("", ColunasNulas)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills a row of the loaded set from the info object. If rows are loaded and one has the
    ''' same key, that row is overwritten; otherwise a new row is added. Num_HJornTrabEmp is
    ''' never copied, because it is the identity the database fills.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objHistoricoJornTrabEmpInfo As HistoricoJornTrabEmpInfo)

        Try
            ' Validation comes first, so an invalid info object throws before any row is added
            ' or changed.
            ValidaDados(objHistoricoJornTrabEmpInfo)

            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey looks for the info object's key. EOF afterwards means no
                ' loaded row has it, and only then is a row added.
                Me.FindByPrimaryKey(objHistoricoJornTrabEmpInfo)
                ' When the key is found, the cursor stays on that row, and every assignment below
                ' overwrites it instead of filling a new one.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With nothing loaded there is nothing to search, so a row is added at once.
                MyBase.AddNew()
            End If
            'Atribuicao (de parametros) esta sendo feita usando o mapeamento da base para o objHistoricoJornTrabEmpInfo ja que elas sao iguais
            'caso a coluna nao seja identica a do objHistoricoJornTrabEmpInfo, fazer o mapeamento necessario
            Me.NumJorn_HJornTrabEmp = objHistoricoJornTrabEmpInfo.NumJorn_HJornTrabEmp

            Me.CodEmp_HJornTrabEmp = objHistoricoJornTrabEmpInfo.CodEmp_HJornTrabEmp

            ' Validation rejected only Nothing, so "" is stored here as an empty description.
            Me.Desc_HJornTrabEmp = objHistoricoJornTrabEmpInfo.Desc_HJornTrabEmp

            Me.TipoJornada_HJornTrabEmp = objHistoricoJornTrabEmpInfo.TipoJornada_HJornTrabEmp

            ' Nullable columns are handled this way: a NULL in the info object becomes NULL in
            ' the row, instead of the info object's default value being copied. Columns
            ' assigned without this test are always written: NumJorn_HJornTrabEmp,
            ' CodEmp_HJornTrabEmp, Desc_HJornTrabEmp, TipoJornada_HJornTrabEmp,
            ' DataAlt_HJornTrabEmp, UsrAlt_HJornTrabEmp, PerHorFlexivel_HJornTrabEmp and
            ' Acao_HJornTrabEmp.
            If objHistoricoJornTrabEmpInfo.IsColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.DescTipoJornada_HJornTrabEmp) Then
                ' SetColumnNull is given the name from the info object's ColumnNames. That name
                ' must match this entity's column name for the NULL to land on the right column.
                MyBase.SetColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.DescTipoJornada_HJornTrabEmp)
            Else
                Me.DescTipoJornada_HJornTrabEmp = objHistoricoJornTrabEmpInfo.DescTipoJornada_HJornTrabEmp
            End If

            If objHistoricoJornTrabEmpInfo.IsColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.EntraJornada_HJornTrabEmp) Then
                MyBase.SetColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.EntraJornada_HJornTrabEmp)
            Else
                Me.EntraJornada_HJornTrabEmp = objHistoricoJornTrabEmpInfo.EntraJornada_HJornTrabEmp
            End If

            If objHistoricoJornTrabEmpInfo.IsColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.SaidaJornada_HJornTrabEmp) Then
                MyBase.SetColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.SaidaJornada_HJornTrabEmp)
            Else
                Me.SaidaJornada_HJornTrabEmp = objHistoricoJornTrabEmpInfo.SaidaJornada_HJornTrabEmp
            End If

            If objHistoricoJornTrabEmpInfo.IsColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.DurJornadaHor_HJornTrabEmp) Then
                MyBase.SetColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.DurJornadaHor_HJornTrabEmp)
            Else
                Me.DurJornadaHor_HJornTrabEmp = objHistoricoJornTrabEmpInfo.DurJornadaHor_HJornTrabEmp
            End If

            If objHistoricoJornTrabEmpInfo.IsColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.VariacaoEntrada_HJornTrabEmp) Then
                MyBase.SetColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.VariacaoEntrada_HJornTrabEmp)
            Else
                Me.VariacaoEntrada_HJornTrabEmp = objHistoricoJornTrabEmpInfo.VariacaoEntrada_HJornTrabEmp
            End If

            If objHistoricoJornTrabEmpInfo.IsColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.VariacaoSaida_HJornTrabEmp) Then
                MyBase.SetColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.VariacaoSaida_HJornTrabEmp)
            Else
                Me.VariacaoSaida_HJornTrabEmp = objHistoricoJornTrabEmpInfo.VariacaoSaida_HJornTrabEmp
            End If

            If objHistoricoJornTrabEmpInfo.IsColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.DurJornadaMin_HJornTrabEmp) Then
                MyBase.SetColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.DurJornadaMin_HJornTrabEmp)
            Else
                Me.DurJornadaMin_HJornTrabEmp = objHistoricoJornTrabEmpInfo.DurJornadaMin_HJornTrabEmp
            End If

            If objHistoricoJornTrabEmpInfo.IsColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.TipoIntervalo_HJornTrabEmp) Then
                MyBase.SetColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.TipoIntervalo_HJornTrabEmp)
            Else
                Me.TipoIntervalo_HJornTrabEmp = objHistoricoJornTrabEmpInfo.TipoIntervalo_HJornTrabEmp
            End If

            If objHistoricoJornTrabEmpInfo.IsColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.InicioIntervalo_HJornTrabEmp) Then
                MyBase.SetColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.InicioIntervalo_HJornTrabEmp)
            Else
                Me.InicioIntervalo_HJornTrabEmp = objHistoricoJornTrabEmpInfo.InicioIntervalo_HJornTrabEmp
            End If

            If objHistoricoJornTrabEmpInfo.IsColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.TerminoIntervalo_HJornTrabEmp) Then
                MyBase.SetColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.TerminoIntervalo_HJornTrabEmp)
            Else
                Me.TerminoIntervalo_HJornTrabEmp = objHistoricoJornTrabEmpInfo.TerminoIntervalo_HJornTrabEmp
            End If

            If objHistoricoJornTrabEmpInfo.IsColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.DurIntervaloHor_HJornTrabEmp) Then
                MyBase.SetColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.DurIntervaloHor_HJornTrabEmp)
            Else
                Me.DurIntervaloHor_HJornTrabEmp = objHistoricoJornTrabEmpInfo.DurIntervaloHor_HJornTrabEmp
            End If

            If objHistoricoJornTrabEmpInfo.IsColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.DurIntervaloMin_HJornTrabEmp) Then
                MyBase.SetColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.DurIntervaloMin_HJornTrabEmp)
            Else
                Me.DurIntervaloMin_HJornTrabEmp = objHistoricoJornTrabEmpInfo.DurIntervaloMin_HJornTrabEmp
            End If

            ' ValidaDados has already run, so this copy never writes the midnight value that
            ' counts as unset, and the next never writes Nothing.
            Me.DataAlt_HJornTrabEmp = objHistoricoJornTrabEmpInfo.DataAlt_HJornTrabEmp

            Me.UsrAlt_HJornTrabEmp = objHistoricoJornTrabEmpInfo.UsrAlt_HJornTrabEmp

            Me.PerHorFlexivel_HJornTrabEmp = objHistoricoJornTrabEmpInfo.PerHorFlexivel_HJornTrabEmp

            If objHistoricoJornTrabEmpInfo.IsColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.DataInicio_HJornTrabEmp) Then
                MyBase.SetColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.DataInicio_HJornTrabEmp)
            Else
                Me.DataInicio_HJornTrabEmp = objHistoricoJornTrabEmpInfo.DataInicio_HJornTrabEmp
            End If

            If objHistoricoJornTrabEmpInfo.IsColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.DataTermino_HJornTrabEmp) Then
                MyBase.SetColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.DataTermino_HJornTrabEmp)
            Else
                Me.DataTermino_HJornTrabEmp = objHistoricoJornTrabEmpInfo.DataTermino_HJornTrabEmp
            End If

            If objHistoricoJornTrabEmpInfo.IsColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.CodEvento_HJornTrabEmp) Then
                MyBase.SetColumnNull(objHistoricoJornTrabEmpInfo.ColumnNames.CodEvento_HJornTrabEmp)
            Else
                Me.CodEvento_HJornTrabEmp = objHistoricoJornTrabEmpInfo.CodEvento_HJornTrabEmp
            End If

            ' This is the last assignment. If one of the assignments above throws, the columns
            ' already written keep their new values, because nothing in this method restores them.
            Me.Acao_HJornTrabEmp = objHistoricoJornTrabEmpInfo.Acao_HJornTrabEmp

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, inserts through the base class, and returns Num_HJornTrabEmp from the info
    ''' object as it stands after MyBase.Insert. CInt raises OverflowException when that Long is
    ''' above 2,147,483,647 or below -2,147,483,648.
    ''' </summary>
    Public Function Insert(ByVal objHistoricoJornTrabEmpInfo As HistoricoJornTrabEmpInfo) As Integer
        Try
            ValidaDados(objHistoricoJornTrabEmpInfo)
            ' If MyBase.Insert leaves the info object's Num_HJornTrabEmp unchanged, the value
            ' returned below is whatever the caller put there.
            MyBase.Insert(objHistoricoJornTrabEmpInfo)
            Return CInt(objHistoricoJornTrabEmpInfo.Num_HJornTrabEmp)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates before updating, so updates and inserts share the same required columns.
    ''' </summary>
    Public Sub Alter(ByVal objHistoricoJornTrabEmpInfo As HistoricoJornTrabEmpInfo)

        Try
            ValidaDados(objHistoricoJornTrabEmpInfo)
            ' MyBase.Alter runs only after validation succeeds, so an info object missing Desc,
            ' DataAlt or UsrAlt never reaches the update.
            MyBase.Alter(objHistoricoJornTrabEmpInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object with only the key set, so this overload deletes by key alone. The
    ''' other overload does the work.
    ''' </summary>
    Public Sub Delete(ByVal Num_HJornTrabEmp As Long)
        Try
            ValidaDELETE(Num_HJornTrabEmp)
            Dim objHistoricoJornTrabEmpInfo As HistoricoJornTrabEmpInfo = New HistoricoJornTrabEmpInfo
            objHistoricoJornTrabEmpInfo.Num_HJornTrabEmp = Num_HJornTrabEmp
            ' Resolves to the info-object overload, so a delete by key also removes the matching
            ' loaded row.
            Me.Delete(objHistoricoJornTrabEmpInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row whose key is in objHistoricoJornTrabEmpInfo, then removes the matching
    ''' loaded row if there is one. Only Num_HJornTrabEmp is read from the info object.
    ''' </summary>
    Public Sub Delete(ByVal objHistoricoJornTrabEmpInfo As HistoricoJornTrabEmpInfo)
        Dim objHistoricoJornTrabEmp As HistoricoJornTrabEmp = New HistoricoJornTrabEmp()
        Try
            ValidaDELETE(objHistoricoJornTrabEmpInfo.Num_HJornTrabEmp)

            ' The database row is deleted first. The loaded copy is touched only if this
            ' returns without an exception.
            MyBase.Delete(objHistoricoJornTrabEmpInfo)

            ' After the row is gone from the table, the copy held in this object is removed
            ' too, and only when rows are loaded. Position and filter are saved first because
            ' FindByPrimaryKey moves the cursor. They are restored last so the caller keeps
            ' its place in the set.
            If Me.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh info object carries only the key, so the search matches on
                ' Num_HJornTrabEmp alone and not on any other value of the caller's object.
                Dim objHistoricoJornTrabEmpInfoFind As HistoricoJornTrabEmpInfo = New HistoricoJornTrabEmpInfo()
                objHistoricoJornTrabEmpInfoFind.Num_HJornTrabEmp = objHistoricoJornTrabEmpInfo.Num_HJornTrabEmp
                ' Called through MyBase, so any override of FindByPrimaryKey in this class or a
                ' derived one is bypassed here, unlike the Me call in AddNew.
                MyBase.FindByPrimaryKey(objHistoricoJornTrabEmpInfoFind)
                ' EOF here means the deleted row was not among the loaded ones, and nothing
                ' local is removed.
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits both the removal and the acceptance to the
                    ' current record, so other pending edits in the set are left as they are.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Runs inside the RowCount test, so it is always paired with the save above and
                ' never runs without it.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. With no current row the info object
    ''' comes back with its defaults. Nullable columns that are NULL are not assigned, so
    ''' the info object keeps its own value for them.
    ''' </summary>
    Public Function GetInfoData() As HistoricoJornTrabEmpInfo
        ' Created before the cursor test, so the method never returns Nothing. The result alone
        ' does not show whether a row was current.
        Dim objHistoricoJornTrabEmpInfo As HistoricoJornTrabEmpInfo = New HistoricoJornTrabEmpInfo()
        ' EOF or BOF is true when there is no current row.
        If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then
            'setar valores do infoEntity com os valores dos campos mantidos no objeto
            'Atribuicao esta sendo feita usando o mapeamento da base para o objHistoricoJornTrabEmpInfo ja que elas sao iguais
            'caso a coluna nao seja identica a do objHistoricoJornTrabEmpInfo, fazer o mapeamento necessario

            objHistoricoJornTrabEmpInfo.Num_HJornTrabEmp = Me.Num_HJornTrabEmp

            objHistoricoJornTrabEmpInfo.NumJorn_HJornTrabEmp = Me.NumJorn_HJornTrabEmp

            objHistoricoJornTrabEmpInfo.CodEmp_HJornTrabEmp = Me.CodEmp_HJornTrabEmp

            ' The key and the eight columns AddNew writes without a NULL test are the ones copied
            ' here without a test as well.
            objHistoricoJornTrabEmpInfo.Desc_HJornTrabEmp = Me.Desc_HJornTrabEmp

            objHistoricoJornTrabEmpInfo.TipoJornada_HJornTrabEmp = Me.TipoJornada_HJornTrabEmp

            ' The assignment is skipped instead of storing a value, so for this column the info
            ' object keeps whatever a freshly created info object holds, including what its
            ' IsColumnNull reports.
            If Not IsColumnNull("DescTipoJornada_HJornTrabEmp") Then
                objHistoricoJornTrabEmpInfo.DescTipoJornada_HJornTrabEmp = Me.DescTipoJornada_HJornTrabEmp
            End If

            If Not IsColumnNull("EntraJornada_HJornTrabEmp") Then
                objHistoricoJornTrabEmpInfo.EntraJornada_HJornTrabEmp = Me.EntraJornada_HJornTrabEmp
            End If

            If Not IsColumnNull("SaidaJornada_HJornTrabEmp") Then
                objHistoricoJornTrabEmpInfo.SaidaJornada_HJornTrabEmp = Me.SaidaJornada_HJornTrabEmp
            End If

            If Not IsColumnNull("DurJornadaHor_HJornTrabEmp") Then
                objHistoricoJornTrabEmpInfo.DurJornadaHor_HJornTrabEmp = Me.DurJornadaHor_HJornTrabEmp
            End If

            If Not IsColumnNull("VariacaoEntrada_HJornTrabEmp") Then
                objHistoricoJornTrabEmpInfo.VariacaoEntrada_HJornTrabEmp = Me.VariacaoEntrada_HJornTrabEmp
            End If

            If Not IsColumnNull("VariacaoSaida_HJornTrabEmp") Then
                objHistoricoJornTrabEmpInfo.VariacaoSaida_HJornTrabEmp = Me.VariacaoSaida_HJornTrabEmp
            End If

            If Not IsColumnNull("DurJornadaMin_HJornTrabEmp") Then
                objHistoricoJornTrabEmpInfo.DurJornadaMin_HJornTrabEmp = Me.DurJornadaMin_HJornTrabEmp
            End If

            If Not IsColumnNull("TipoIntervalo_HJornTrabEmp") Then
                objHistoricoJornTrabEmpInfo.TipoIntervalo_HJornTrabEmp = Me.TipoIntervalo_HJornTrabEmp
            End If

            If Not IsColumnNull("InicioIntervalo_HJornTrabEmp") Then
                objHistoricoJornTrabEmpInfo.InicioIntervalo_HJornTrabEmp = Me.InicioIntervalo_HJornTrabEmp
            End If

            If Not IsColumnNull("TerminoIntervalo_HJornTrabEmp") Then
                objHistoricoJornTrabEmpInfo.TerminoIntervalo_HJornTrabEmp = Me.TerminoIntervalo_HJornTrabEmp
            End If

            If Not IsColumnNull("DurIntervaloHor_HJornTrabEmp") Then
                objHistoricoJornTrabEmpInfo.DurIntervaloHor_HJornTrabEmp = Me.DurIntervaloHor_HJornTrabEmp
            End If

            If Not IsColumnNull("DurIntervaloMin_HJornTrabEmp") Then
                objHistoricoJornTrabEmpInfo.DurIntervaloMin_HJornTrabEmp = Me.DurIntervaloMin_HJornTrabEmp
            End If

            objHistoricoJornTrabEmpInfo.DataAlt_HJornTrabEmp = Me.DataAlt_HJornTrabEmp

            objHistoricoJornTrabEmpInfo.UsrAlt_HJornTrabEmp = Me.UsrAlt_HJornTrabEmp

            objHistoricoJornTrabEmpInfo.PerHorFlexivel_HJornTrabEmp = Me.PerHorFlexivel_HJornTrabEmp

            If Not IsColumnNull("DataInicio_HJornTrabEmp") Then
                objHistoricoJornTrabEmpInfo.DataInicio_HJornTrabEmp = Me.DataInicio_HJornTrabEmp
            End If

            If Not IsColumnNull("DataTermino_HJornTrabEmp") Then
                objHistoricoJornTrabEmpInfo.DataTermino_HJornTrabEmp = Me.DataTermino_HJornTrabEmp
            End If

            If Not IsColumnNull("CodEvento_HJornTrabEmp") Then
                objHistoricoJornTrabEmpInfo.CodEvento_HJornTrabEmp = Me.CodEvento_HJornTrabEmp
            End If

            objHistoricoJornTrabEmpInfo.Acao_HJornTrabEmp = Me.Acao_HJornTrabEmp

        End If

        Return objHistoricoJornTrabEmpInfo
    End Function
#End Region

    ''' <summary>
    ''' One parameter definition per column, with its SQL type and size. Each property runs on
    ''' every read, so each Append in CreateParameters calls CriaADODBAParameter again. Names
    ''' are "@" plus the column name, and the code that strips "@" relies on this to get the
    ''' column back.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Shared, so the nested clause classes and the command methods reach these definitions
        ''' without an entity instance.
        ''' </summary>
        Public Shared ReadOnly Property Num_HJornTrabEmp As Parameter
            Get
                ' BigInt. This is the only parameter not listed as an INSERT column; it
                ' carries the identity back as output.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_HJornTrabEmp", SqlDbType.BigInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Int covers -2,147,483,648 to 2,147,483,647, the same range as the Integer property. The
        ''' other Int parameters share it.
        ''' </summary>
        Public Shared ReadOnly Property NumJorn_HJornTrabEmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumJorn_HJornTrabEmp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodEmp_HJornTrabEmp As Parameter
            Get
                ' SmallInt, matching Short: -32,768 to 32,767.
                Return UAUADODBUtil.CriaADODBAParameter("@CodEmp_HJornTrabEmp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Desc_HJornTrabEmp As Parameter
            Get
                ' The size is the declared VarChar length. Fixed-size types pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Desc_HJornTrabEmp", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property TipoJornada_HJornTrabEmp As Parameter
            Get
                ' TinyInt, matching Byte: 0 to 255. The other TinyInt columns share this
                ' range.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoJornada_HJornTrabEmp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DescTipoJornada_HJornTrabEmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DescTipoJornada_HJornTrabEmp", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property EntraJornada_HJornTrabEmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EntraJornada_HJornTrabEmp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property SaidaJornada_HJornTrabEmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@SaidaJornada_HJornTrabEmp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DurJornadaHor_HJornTrabEmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DurJornadaHor_HJornTrabEmp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property VariacaoEntrada_HJornTrabEmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VariacaoEntrada_HJornTrabEmp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property VariacaoSaida_HJornTrabEmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VariacaoSaida_HJornTrabEmp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DurJornadaMin_HJornTrabEmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DurJornadaMin_HJornTrabEmp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoIntervalo_HJornTrabEmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoIntervalo_HJornTrabEmp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property InicioIntervalo_HJornTrabEmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InicioIntervalo_HJornTrabEmp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TerminoIntervalo_HJornTrabEmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TerminoIntervalo_HJornTrabEmp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DurIntervaloHor_HJornTrabEmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DurIntervaloHor_HJornTrabEmp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DurIntervaloMin_HJornTrabEmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DurIntervaloMin_HJornTrabEmp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_HJornTrabEmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_HJornTrabEmp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_HJornTrabEmp As Parameter
            Get
                ' Declared length 8. Nothing in this class checks UsrAlt_HJornTrabEmp against
                ' it, so callers must keep values within it.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_HJornTrabEmp", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property PerHorFlexivel_HJornTrabEmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PerHorFlexivel_HJornTrabEmp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataInicio_HJornTrabEmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_HJornTrabEmp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataTermino_HJornTrabEmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_HJornTrabEmp", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' BigInt, matching Long; with Num_HJornTrabEmp, one of the two BigInt parameters.
        ''' </summary>
        Public Shared ReadOnly Property CodEvento_HJornTrabEmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodEvento_HJornTrabEmp", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Acao_HJornTrabEmp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Acao_HJornTrabEmp", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Exposed to COM through ComClass, whose clients need a public parameterless constructor
    ''' to create it, so Sub New must keep no parameters. Every value must equal the matching
    ''' ColumnNames constant.
    ''' </summary>
    <ComClass()> _
    Public Class HistoricoJornTrabEmpColumnNames

        Public Sub New()
        End Sub

        Public ReadOnly Property Num_HJornTrabEmp() As String
            Get
                Return "Num_HJornTrabEmp"
            End Get
        End Property

        Public ReadOnly Property NumJorn_HJornTrabEmp() As String
            Get
                Return "NumJorn_HJornTrabEmp"
            End Get
        End Property

        Public ReadOnly Property CodEmp_HJornTrabEmp() As String
            Get
                Return "CodEmp_HJornTrabEmp"
            End Get
        End Property

        Public ReadOnly Property Desc_HJornTrabEmp() As String
            Get
                Return "Desc_HJornTrabEmp"
            End Get
        End Property

        Public ReadOnly Property TipoJornada_HJornTrabEmp() As String
            Get
                Return "TipoJornada_HJornTrabEmp"
            End Get
        End Property

        Public ReadOnly Property DescTipoJornada_HJornTrabEmp() As String
            Get
                Return "DescTipoJornada_HJornTrabEmp"
            End Get
        End Property

        Public ReadOnly Property EntraJornada_HJornTrabEmp() As String
            Get
                Return "EntraJornada_HJornTrabEmp"
            End Get
        End Property

        Public ReadOnly Property SaidaJornada_HJornTrabEmp() As String
            Get
                Return "SaidaJornada_HJornTrabEmp"
            End Get
        End Property

        Public ReadOnly Property DurJornadaHor_HJornTrabEmp() As String
            Get
                Return "DurJornadaHor_HJornTrabEmp"
            End Get
        End Property

        Public ReadOnly Property VariacaoEntrada_HJornTrabEmp() As String
            Get
                Return "VariacaoEntrada_HJornTrabEmp"
            End Get
        End Property

        Public ReadOnly Property VariacaoSaida_HJornTrabEmp() As String
            Get
                Return "VariacaoSaida_HJornTrabEmp"
            End Get
        End Property

        Public ReadOnly Property DurJornadaMin_HJornTrabEmp() As String
            Get
                Return "DurJornadaMin_HJornTrabEmp"
            End Get
        End Property

        Public ReadOnly Property TipoIntervalo_HJornTrabEmp() As String
            Get
                Return "TipoIntervalo_HJornTrabEmp"
            End Get
        End Property

        Public ReadOnly Property InicioIntervalo_HJornTrabEmp() As String
            Get
                Return "InicioIntervalo_HJornTrabEmp"
            End Get
        End Property

        Public ReadOnly Property TerminoIntervalo_HJornTrabEmp() As String
            Get
                Return "TerminoIntervalo_HJornTrabEmp"
            End Get
        End Property

        Public ReadOnly Property DurIntervaloHor_HJornTrabEmp() As String
            Get
                Return "DurIntervaloHor_HJornTrabEmp"
            End Get
        End Property

        Public ReadOnly Property DurIntervaloMin_HJornTrabEmp() As String
            Get
                Return "DurIntervaloMin_HJornTrabEmp"
            End Get
        End Property

        Public ReadOnly Property DataAlt_HJornTrabEmp() As String
            Get
                Return "DataAlt_HJornTrabEmp"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_HJornTrabEmp() As String
            Get
                Return "UsrAlt_HJornTrabEmp"
            End Get
        End Property

        Public ReadOnly Property PerHorFlexivel_HJornTrabEmp() As String
            Get
                Return "PerHorFlexivel_HJornTrabEmp"
            End Get
        End Property

        Public ReadOnly Property DataInicio_HJornTrabEmp() As String
            Get
                Return "DataInicio_HJornTrabEmp"
            End Get
        End Property

        Public ReadOnly Property DataTermino_HJornTrabEmp() As String
            Get
                Return "DataTermino_HJornTrabEmp"
            End Get
        End Property

        Public ReadOnly Property CodEvento_HJornTrabEmp() As String
            Get
                Return "CodEvento_HJornTrabEmp"
            End Get
        End Property

        Public ReadOnly Property Acao_HJornTrabEmp() As String
            Get
                Return "Acao_HJornTrabEmp"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column names as constants for .NET callers and for the clauses above; hidden from COM.
    ''' Each must match the table column, the matching Parameters name after its "@", and the
    ''' matching HistoricoJornTrabEmpColumnNames property.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' Const values are copied into calling code when it compiles, so changing one here
        ''' requires rebuilding every assembly that uses it.
        ''' </summary>
        Public Const Num_HJornTrabEmp As String = "Num_HJornTrabEmp"
        Public Const NumJorn_HJornTrabEmp As String = "NumJorn_HJornTrabEmp"
        Public Const CodEmp_HJornTrabEmp As String = "CodEmp_HJornTrabEmp"
        Public Const Desc_HJornTrabEmp As String = "Desc_HJornTrabEmp"
        Public Const TipoJornada_HJornTrabEmp As String = "TipoJornada_HJornTrabEmp"
        Public Const DescTipoJornada_HJornTrabEmp As String = "DescTipoJornada_HJornTrabEmp"
        Public Const EntraJornada_HJornTrabEmp As String = "EntraJornada_HJornTrabEmp"
        Public Const SaidaJornada_HJornTrabEmp As String = "SaidaJornada_HJornTrabEmp"
        Public Const DurJornadaHor_HJornTrabEmp As String = "DurJornadaHor_HJornTrabEmp"
        Public Const VariacaoEntrada_HJornTrabEmp As String = "VariacaoEntrada_HJornTrabEmp"
        Public Const VariacaoSaida_HJornTrabEmp As String = "VariacaoSaida_HJornTrabEmp"
        Public Const DurJornadaMin_HJornTrabEmp As String = "DurJornadaMin_HJornTrabEmp"
        Public Const TipoIntervalo_HJornTrabEmp As String = "TipoIntervalo_HJornTrabEmp"
        Public Const InicioIntervalo_HJornTrabEmp As String = "InicioIntervalo_HJornTrabEmp"
        Public Const TerminoIntervalo_HJornTrabEmp As String = "TerminoIntervalo_HJornTrabEmp"
        Public Const DurIntervaloHor_HJornTrabEmp As String = "DurIntervaloHor_HJornTrabEmp"
        Public Const DurIntervaloMin_HJornTrabEmp As String = "DurIntervaloMin_HJornTrabEmp"
        Public Const DataAlt_HJornTrabEmp As String = "DataAlt_HJornTrabEmp"
        Public Const UsrAlt_HJornTrabEmp As String = "UsrAlt_HJornTrabEmp"
        Public Const PerHorFlexivel_HJornTrabEmp As String = "PerHorFlexivel_HJornTrabEmp"
        Public Const DataInicio_HJornTrabEmp As String = "DataInicio_HJornTrabEmp"
        Public Const DataTermino_HJornTrabEmp As String = "DataTermino_HJornTrabEmp"
        Public Const CodEvento_HJornTrabEmp As String = "CodEvento_HJornTrabEmp"
        Public Const Acao_HJornTrabEmp As String = "Acao_HJornTrabEmp"
    End Class

    ''' <summary>
    ''' One Field slot per column, handed together with the column name to GetField by each
    ''' typed property. The slots start as Nothing.
    ''' </summary>
    Private Class MyFields
        Private _Num_HJornTrabEmp As Field
        Private _NumJorn_HJornTrabEmp As Field
        Private _CodEmp_HJornTrabEmp As Field
        Private _Desc_HJornTrabEmp As Field
        Private _TipoJornada_HJornTrabEmp As Field
        Private _DescTipoJornada_HJornTrabEmp As Field
        Private _EntraJornada_HJornTrabEmp As Field
        Private _SaidaJornada_HJornTrabEmp As Field
        Private _DurJornadaHor_HJornTrabEmp As Field
        Private _VariacaoEntrada_HJornTrabEmp As Field
        Private _VariacaoSaida_HJornTrabEmp As Field
        Private _DurJornadaMin_HJornTrabEmp As Field
        Private _TipoIntervalo_HJornTrabEmp As Field
        Private _InicioIntervalo_HJornTrabEmp As Field
        Private _TerminoIntervalo_HJornTrabEmp As Field
        Private _DurIntervaloHor_HJornTrabEmp As Field
        Private _DurIntervaloMin_HJornTrabEmp As Field
        Private _DataAlt_HJornTrabEmp As Field
        Private _UsrAlt_HJornTrabEmp As Field
        Private _PerHorFlexivel_HJornTrabEmp As Field
        Private _DataInicio_HJornTrabEmp As Field
        Private _DataTermino_HJornTrabEmp As Field
        Private _CodEvento_HJornTrabEmp As Field
        Private _Acao_HJornTrabEmp As Field

        ''' <summary>
        ''' Plain get and set storage: these properties neither validate nor create a Field.
        ''' </summary>
        Public Property Num_HJornTrabEmp() As Field
            Get
                Return _Num_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _Num_HJornTrabEmp = Value
            End Set
        End Property

        Public Property NumJorn_HJornTrabEmp() As Field
            Get
                Return _NumJorn_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _NumJorn_HJornTrabEmp = Value
            End Set
        End Property

        Public Property CodEmp_HJornTrabEmp() As Field
            Get
                Return _CodEmp_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _CodEmp_HJornTrabEmp = Value
            End Set
        End Property

        Public Property Desc_HJornTrabEmp() As Field
            Get
                Return _Desc_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _Desc_HJornTrabEmp = Value
            End Set
        End Property

        Public Property TipoJornada_HJornTrabEmp() As Field
            Get
                Return _TipoJornada_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _TipoJornada_HJornTrabEmp = Value
            End Set
        End Property

        Public Property DescTipoJornada_HJornTrabEmp() As Field
            Get
                Return _DescTipoJornada_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _DescTipoJornada_HJornTrabEmp = Value
            End Set
        End Property

        Public Property EntraJornada_HJornTrabEmp() As Field
            Get
                Return _EntraJornada_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _EntraJornada_HJornTrabEmp = Value
            End Set
        End Property

        Public Property SaidaJornada_HJornTrabEmp() As Field
            Get
                Return _SaidaJornada_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _SaidaJornada_HJornTrabEmp = Value
            End Set
        End Property

        Public Property DurJornadaHor_HJornTrabEmp() As Field
            Get
                Return _DurJornadaHor_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _DurJornadaHor_HJornTrabEmp = Value
            End Set
        End Property

        Public Property VariacaoEntrada_HJornTrabEmp() As Field
            Get
                Return _VariacaoEntrada_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _VariacaoEntrada_HJornTrabEmp = Value
            End Set
        End Property

        Public Property VariacaoSaida_HJornTrabEmp() As Field
            Get
                Return _VariacaoSaida_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _VariacaoSaida_HJornTrabEmp = Value
            End Set
        End Property

        Public Property DurJornadaMin_HJornTrabEmp() As Field
            Get
                Return _DurJornadaMin_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _DurJornadaMin_HJornTrabEmp = Value
            End Set
        End Property

        Public Property TipoIntervalo_HJornTrabEmp() As Field
            Get
                Return _TipoIntervalo_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _TipoIntervalo_HJornTrabEmp = Value
            End Set
        End Property

        Public Property InicioIntervalo_HJornTrabEmp() As Field
            Get
                Return _InicioIntervalo_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _InicioIntervalo_HJornTrabEmp = Value
            End Set
        End Property

        Public Property TerminoIntervalo_HJornTrabEmp() As Field
            Get
                Return _TerminoIntervalo_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _TerminoIntervalo_HJornTrabEmp = Value
            End Set
        End Property

        Public Property DurIntervaloHor_HJornTrabEmp() As Field
            Get
                Return _DurIntervaloHor_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _DurIntervaloHor_HJornTrabEmp = Value
            End Set
        End Property

        Public Property DurIntervaloMin_HJornTrabEmp() As Field
            Get
                Return _DurIntervaloMin_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _DurIntervaloMin_HJornTrabEmp = Value
            End Set
        End Property

        Public Property DataAlt_HJornTrabEmp() As Field
            Get
                Return _DataAlt_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _DataAlt_HJornTrabEmp = Value
            End Set
        End Property

        Public Property UsrAlt_HJornTrabEmp() As Field
            Get
                Return _UsrAlt_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _UsrAlt_HJornTrabEmp = Value
            End Set
        End Property

        Public Property PerHorFlexivel_HJornTrabEmp() As Field
            Get
                Return _PerHorFlexivel_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _PerHorFlexivel_HJornTrabEmp = Value
            End Set
        End Property

        Public Property DataInicio_HJornTrabEmp() As Field
            Get
                Return _DataInicio_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _DataInicio_HJornTrabEmp = Value
            End Set
        End Property

        Public Property DataTermino_HJornTrabEmp() As Field
            Get
                Return _DataTermino_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _DataTermino_HJornTrabEmp = Value
            End Set
        End Property

        Public Property CodEvento_HJornTrabEmp() As Field
            Get
                Return _CodEvento_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _CodEvento_HJornTrabEmp = Value
            End Set
        End Property

        Public Property Acao_HJornTrabEmp() As Field
            Get
                Return _Acao_HJornTrabEmp
            End Get
            Set(ByVal Value As Field)
                _Acao_HJornTrabEmp = Value
            End Set
        End Property
    End Class

End Class
