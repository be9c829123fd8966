' Maps the LogReconhecimentoControleFinanceiro table onto a SqlClientEntity. Typed and string-form
' column properties read and write the current row through the base field helpers. Nested classes
' supply ADO parameters, column-name strings and fluent builders for where, aggregate and join
' conditions, and those builders register themselves on the entity's Query. Info objects carry
' single records in and out: AddNew copies one into the loaded rows, Insert, Alter and Delete
' validate it and pass it to the base class, and GetInfoData copies the current row back out. The
' base class persists rows through the overridden insert, update and delete command builders,
' which share the one parameter order set by CreateParameters.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports UAUADODB

''' <summary>
''' MustInherit, so only a derived class can be created. The column properties and LoadByPrimaryKey
''' are Overridable so that a derived class can adjust them.
''' </summary>
Public MustInherit Class _LogReconhecimentoControleFinanceiro
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource must be set before anything loads or builds a command. LoadAll,
        ' LoadByPrimaryKey, the insert and delete commands and every where filter read it to name
        ' the table.
        Me.QuerySource = "LogReconhecimentoControleFinanceiro"
    End Sub

    ''' <summary>
    ''' Adds a blank row through the base class and does nothing else. The info-based AddNew
    ''' overload below calls MyBase.AddNew directly rather than this method.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no filter. The parameter dictionary stays Nothing because
    ''' the statement has no placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)
    End Function

    ''' <summary>
    ''' Loads the row whose key equals Num_lrcf and returns LoadFromSql's result. The parameter
    ''' object is the dictionary key and the number is its value. CriaDeclaracaoParametros turns
    ''' that dictionary into leading SQL text, the SELECT follows it, and the key condition from
    ''' GetWherePrimaryKey is appended last.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_lrcf As Long) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim strSQLParameters As String = ""
        parameters.Add(_LogReconhecimentoControleFinanceiro.Parameters.Num_lrcf, Num_lrcf)

        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' strSQLParameters is still empty here, so this text ends at 'WHERE '. The condition is
        ' added only in the LoadFromSql call, after GetWherePrimaryKey fills the variable. If that
        ' assignment came before this line, the condition would appear twice.
        strSQL += "SELECT * FROM [" & Me.QuerySource & "] WHERE " + strSQLParameters

        strSQLParameters = MyBase.GetWherePrimaryKey

        Return MyBase.LoadFromSql(strSQL + strSQLParameters, parameters)

    End Function

    ''' <summary>
    ''' Backing instance for ColumnNamesCOM. It is created on the first call and reused after that.
    ''' </summary>
    Private _ca As LogReconhecimentoControleFinanceiroColumnNames
    ''' <summary>
    ''' Gives COM callers the column names as instance properties, because ColumnNames is marked
    ''' ComVisible(False) and its constants can't be reached through COM. Every call after the first
    ''' returns the same object.
    ''' </summary>
    Public Function ColumnNamesCOM() As LogReconhecimentoControleFinanceiroColumnNames

        If _ca Is Nothing Then
            _ca = New LogReconhecimentoControleFinanceiroColumnNames
        End If

        Return _ca
    End Function

    ''' <summary>
    ''' Each typed accessor passes its MyFields slot and its column name to GetField, then reads or
    ''' writes the current row through the matching typed base helper. Num_lrcf is the key and
    ''' identity column, as GetPrimaryKeyFields and GetIdentityField report. The insert command
    ''' returns its value from SCOPE_IDENTITY through an output parameter.
    ''' </summary>
    Public Overridable Property Num_lrcf As Long
        Get
            Return MyBase.GetLong(MyBase.GetField(Me.fields.Num_lrcf, "Num_lrcf"))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(Me.fields.Num_lrcf, "Num_lrcf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short pairs with the SmallInt type declared for this column in Parameters.
    ''' </summary>
    Public Overridable Property EmpresaEs_lrcf As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaEs_lrcf, "EmpresaEs_lrcf"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaEs_lrcf, "EmpresaEs_lrcf"), Value)
        End Set
    End Property

    Public Overridable Property BancoEs_lrcf As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.BancoEs_lrcf, "BancoEs_lrcf"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.BancoEs_lrcf, "BancoEs_lrcf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A required value: ValidaDadosNotNull rejects an info object whose ContaEs_lrcf is Nothing.
    ''' Its parameter is declared as VarChar with size 20.
    ''' </summary>
    Public Overridable Property ContaEs_lrcf As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ContaEs_lrcf, "ContaEs_lrcf"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ContaEs_lrcf, "ContaEs_lrcf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer pairs with the Int type declared in Parameters.NumEs_lrcf.
    ''' </summary>
    Public Overridable Property NumEs_lrcf As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumEs_lrcf, "NumEs_lrcf"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumEs_lrcf, "NumEs_lrcf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte pairs with the TinyInt parameter, so only values from 0 to 255 fit.
    ''' </summary>
    Public Overridable Property EntSaiEs_lrcf As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.EntSaiEs_lrcf, "EntSaiEs_lrcf"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.EntSaiEs_lrcf, "EntSaiEs_lrcf"), Value)
        End Set
    End Property

    Public Overridable Property CodMotivo_lrcf As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.CodMotivo_lrcf, "CodMotivo_lrcf"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.CodMotivo_lrcf, "CodMotivo_lrcf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A required value, checked by ValidaDadosNotNull. Its parameter is VarChar with size 8.
    ''' </summary>
    Public Overridable Property UsrCad_lrcf As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_lrcf, "UsrCad_lrcf"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_lrcf, "UsrCad_lrcf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A required value. ValidaDadosNotNull checks the info object's DataCad_lrcf before AddNew,
    ''' Insert and Alter.
    ''' </summary>
    Public Overridable Property DataCad_lrcf As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_lrcf, "DataCad_lrcf"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_lrcf, "DataCad_lrcf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The only column whose null state AddNew and GetInfoData handle explicitly; every other
    ''' column is copied without a null check.
    ''' </summary>
    Public Overridable Property Obs_lrcf As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obs_lrcf, "Obs_lrcf"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obs_lrcf, "Obs_lrcf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String-form accessors. A null column reads as String.Empty, and assigning String.Empty
    ''' stores a null. Any other text is converted by the base SetXAsString helper and then stored
    ''' through the typed property.
    ''' </summary>
    Public Overridable Property s_Num_lrcf As String
        Get
            If Me.IsColumnNull("Num_lrcf") Then
                Return String.Empty
            End If
            Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.Num_lrcf, "Num_lrcf"))
        End Get
        Set(ByVal Value As String)
            ' VB's = treats Nothing and an empty string as equal for strings, so assigning Nothing
            ' also nulls the column.
            If String.Empty = value Then
                MyBase.SetColumnNull("Num_lrcf")
            Else
                ' Assigns through Me.Num_lrcf rather than calling SetLong directly, so an override
                ' of the typed property in a derived class also sees string assignments.
                Me.Num_lrcf = MyBase.SetLongAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaEs_lrcf As String
        Get
            If Me.IsColumnNull("EmpresaEs_lrcf") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaEs_lrcf, "EmpresaEs_lrcf"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("EmpresaEs_lrcf")
            Else
                Me.EmpresaEs_lrcf = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_BancoEs_lrcf As String
        Get
            If Me.IsColumnNull("BancoEs_lrcf") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.BancoEs_lrcf, "BancoEs_lrcf"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("BancoEs_lrcf")
            Else
                Me.BancoEs_lrcf = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For a text column this mapping means an empty string can't be stored through this property.
    ''' Assigning it always stores a null, and reading that null gives String.Empty back.
    ''' </summary>
    Public Overridable Property s_ContaEs_lrcf As String
        Get
            If Me.IsColumnNull("ContaEs_lrcf") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ContaEs_lrcf, "ContaEs_lrcf"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ContaEs_lrcf")
            Else
                Me.ContaEs_lrcf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumEs_lrcf As String
        Get
            If Me.IsColumnNull("NumEs_lrcf") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumEs_lrcf, "NumEs_lrcf"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumEs_lrcf")
            Else
                Me.NumEs_lrcf = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EntSaiEs_lrcf As String
        Get
            If Me.IsColumnNull("EntSaiEs_lrcf") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.EntSaiEs_lrcf, "EntSaiEs_lrcf"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("EntSaiEs_lrcf")
            Else
                Me.EntSaiEs_lrcf = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodMotivo_lrcf As String
        Get
            If Me.IsColumnNull("CodMotivo_lrcf") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.CodMotivo_lrcf, "CodMotivo_lrcf"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CodMotivo_lrcf")
            Else
                Me.CodMotivo_lrcf = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_lrcf As String
        Get
            If Me.IsColumnNull("UsrCad_lrcf") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_lrcf, "UsrCad_lrcf"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("UsrCad_lrcf")
            Else
                Me.UsrCad_lrcf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text is converted by SetDateTimeAsString before the typed setter runs. An empty value nulls
    ''' the column instead of being parsed.
    ''' </summary>
    Public Overridable Property s_DataCad_lrcf As String
        Get
            If Me.IsColumnNull("DataCad_lrcf") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_lrcf, "DataCad_lrcf"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("DataCad_lrcf")
            Else
                Me.DataCad_lrcf = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obs_lrcf As String
        Get
            If Me.IsColumnNull("Obs_lrcf") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obs_lrcf, "Obs_lrcf"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Obs_lrcf")
            Else
                Me.Obs_lrcf = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Builds the ADO parameter for each column: its @-prefixed name, SQL type and size. Nothing is
    ''' cached, so every property read calls CriaADODBAParameter again. Each name minus '@' must
    ''' equal the column name, because GetInsertCommand and AddJoinCondition derive column names by
    ''' stripping the '@'.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_lrcf As UAUADODB.Parameter
            Get
                ' Size 0 is passed for the fixed-width types. Only the VarChar and NText
                ' parameters carry a size.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_lrcf", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaEs_lrcf As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaEs_lrcf", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property BancoEs_lrcf As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BancoEs_lrcf", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ContaEs_lrcf As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContaEs_lrcf", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property NumEs_lrcf As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumEs_lrcf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EntSaiEs_lrcf As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EntSaiEs_lrcf", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodMotivo_lrcf As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodMotivo_lrcf", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_lrcf As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_lrcf", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_lrcf As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_lrcf", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_lrcf As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_lrcf", System.Data.SqlDbType.NText, 1073741823)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Instance-property copy of the ColumnNames constants, exposed to COM through the ComClass
    ''' attribute. The strings here and in ColumnNames must stay identical.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class LogReconhecimentoControleFinanceiroColumnNames

        Public ReadOnly Property Num_lrcf As String
            Get
                Return "Num_lrcf"
            End Get
        End Property

        Public ReadOnly Property EmpresaEs_lrcf As String
            Get
                Return "EmpresaEs_lrcf"
            End Get
        End Property

        Public ReadOnly Property BancoEs_lrcf As String
            Get
                Return "BancoEs_lrcf"
            End Get
        End Property

        Public ReadOnly Property ContaEs_lrcf As String
            Get
                Return "ContaEs_lrcf"
            End Get
        End Property

        Public ReadOnly Property NumEs_lrcf As String
            Get
                Return "NumEs_lrcf"
            End Get
        End Property

        Public ReadOnly Property EntSaiEs_lrcf As String
            Get
                Return "EntSaiEs_lrcf"
            End Get
        End Property

        Public ReadOnly Property CodMotivo_lrcf As String
            Get
                Return "CodMotivo_lrcf"
            End Get
        End Property

        Public ReadOnly Property UsrCad_lrcf As String
            Get
                Return "UsrCad_lrcf"
            End Get
        End Property

        Public ReadOnly Property DataCad_lrcf As String
            Get
                Return "DataCad_lrcf"
            End Get
        End Property

        Public ReadOnly Property Obs_lrcf As String
            Get
                Return "Obs_lrcf"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column-name constants used by the tear-off builders, the join lookups and GetInfoData. They
    ''' must match the literals passed to GetField and the parameter names without '@'.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class ColumnNames

        Public Const Num_lrcf As String = "Num_lrcf"
        Public Const EmpresaEs_lrcf As String = "EmpresaEs_lrcf"
        Public Const BancoEs_lrcf As String = "BancoEs_lrcf"
        Public Const ContaEs_lrcf As String = "ContaEs_lrcf"
        Public Const NumEs_lrcf As String = "NumEs_lrcf"
        Public Const EntSaiEs_lrcf As String = "EntSaiEs_lrcf"
        Public Const CodMotivo_lrcf As String = "CodMotivo_lrcf"
        Public Const UsrCad_lrcf As String = "UsrCad_lrcf"
        Public Const DataCad_lrcf As String = "DataCad_lrcf"
        Public Const Obs_lrcf As String = "Obs_lrcf"

    End Class

    ''' <summary>
    ''' One Field slot per column, handed to GetField together with the column name by each typed
    ''' accessor. The single instance of this class lives in the fields member at the end of the
    ''' class.
    ''' </summary>
    Private Class MyFields

        Public Property Num_lrcf As Field
        Public Property EmpresaEs_lrcf As Field
        Public Property BancoEs_lrcf As Field
        Public Property ContaEs_lrcf As Field
        Public Property NumEs_lrcf As Field
        Public Property EntSaiEs_lrcf As Field
        Public Property CodMotivo_lrcf As Field
        Public Property UsrCad_lrcf As Field
        Public Property DataCad_lrcf As Field
        Public Property Obs_lrcf As Field

    End Class

    ''' <summary>
    ''' Fluent filter builder bound to one entity. The first read of a column property registers an
    ''' Equal condition on the entity's Query; later reads return the same WhereParameter. So
    ''' reading Where.Num_lrcf twice adds one filter, not two.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Unlike the cached column properties, every read of a TearOff property builds and
        ''' registers a fresh condition. Going through TearOff is how to add a second condition on
        ''' the same column.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Num_lrcf As WhereParameter
            Get
                If _Num_lrcf_W Is Nothing Then
                    _Num_lrcf_W = TearOff.Num_lrcf
                End If
                Return _Num_lrcf_W
            End Get
        End Property

        Public ReadOnly Property EmpresaEs_lrcf As WhereParameter
            Get
                If _EmpresaEs_lrcf_W Is Nothing Then
                    _EmpresaEs_lrcf_W = TearOff.EmpresaEs_lrcf
                End If
                Return _EmpresaEs_lrcf_W
            End Get
        End Property

        Public ReadOnly Property BancoEs_lrcf As WhereParameter
            Get
                If _BancoEs_lrcf_W Is Nothing Then
                    _BancoEs_lrcf_W = TearOff.BancoEs_lrcf
                End If
                Return _BancoEs_lrcf_W
            End Get
        End Property

        Public ReadOnly Property ContaEs_lrcf As WhereParameter
            Get
                If _ContaEs_lrcf_W Is Nothing Then
                    _ContaEs_lrcf_W = TearOff.ContaEs_lrcf
                End If
                Return _ContaEs_lrcf_W
            End Get
        End Property

        Public ReadOnly Property NumEs_lrcf As WhereParameter
            Get
                If _NumEs_lrcf_W Is Nothing Then
                    _NumEs_lrcf_W = TearOff.NumEs_lrcf
                End If
                Return _NumEs_lrcf_W
            End Get
        End Property

        Public ReadOnly Property EntSaiEs_lrcf As WhereParameter
            Get
                If _EntSaiEs_lrcf_W Is Nothing Then
                    _EntSaiEs_lrcf_W = TearOff.EntSaiEs_lrcf
                End If
                Return _EntSaiEs_lrcf_W
            End Get
        End Property

        Public ReadOnly Property CodMotivo_lrcf As WhereParameter
            Get
                If _CodMotivo_lrcf_W Is Nothing Then
                    _CodMotivo_lrcf_W = TearOff.CodMotivo_lrcf
                End If
                Return _CodMotivo_lrcf_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_lrcf As WhereParameter
            Get
                If _UsrCad_lrcf_W Is Nothing Then
                    _UsrCad_lrcf_W = TearOff.UsrCad_lrcf
                End If
                Return _UsrCad_lrcf_W
            End Get
        End Property

        Public ReadOnly Property DataCad_lrcf As WhereParameter
            Get
                If _DataCad_lrcf_W Is Nothing Then
                    _DataCad_lrcf_W = TearOff.DataCad_lrcf
                End If
                Return _DataCad_lrcf_W
            End Get
        End Property

        Public ReadOnly Property Obs_lrcf As WhereParameter
            Get
                If _Obs_lrcf_W Is Nothing Then
                    _Obs_lrcf_W = TearOff.Obs_lrcf
                End If
                Return _Obs_lrcf_W
            End Get
        End Property

        ''' <summary>
        ''' Clears both places where filters are held: the cache here and the parameters registered
        ''' in Query. Clearing only the cache would leave old filters in the query and let the next
        ''' read register a duplicate. Flushing only the query would leave cached parameters that no
        ''' longer belong to it.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_lrcf_W = Nothing
            _EmpresaEs_lrcf_W = Nothing
            _BancoEs_lrcf_W = Nothing
            _ContaEs_lrcf_W = Nothing
            _NumEs_lrcf_W = Nothing
            _EntSaiEs_lrcf_W = Nothing
            _CodMotivo_lrcf_W = Nothing
            _UsrCad_lrcf_W = Nothing
            _DataCad_lrcf_W = Nothing
            _Obs_lrcf_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Per-column cache of registered where conditions. Nothing means the column has not been
        ''' registered since construction or the last reset.
        ''' </summary>
        Private _Num_lrcf_W As WhereParameter = Nothing
        Private _EmpresaEs_lrcf_W As WhereParameter = Nothing
        Private _BancoEs_lrcf_W As WhereParameter = Nothing
        Private _ContaEs_lrcf_W As WhereParameter = Nothing
        Private _NumEs_lrcf_W As WhereParameter = Nothing
        Private _EntSaiEs_lrcf_W As WhereParameter = Nothing
        Private _CodMotivo_lrcf_W As WhereParameter = Nothing
        Private _UsrCad_lrcf_W As WhereParameter = Nothing
        Private _DataCad_lrcf_W As WhereParameter = Nothing
        Private _Obs_lrcf_W As WhereParameter = Nothing

        ''' <summary>
        ''' The nested TearOffWhereParameter reads _entity through its clause reference, so its
        ''' conditions land on the same Query as this clause.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Each property builds a WhereParameter from the column's constant name, a new parameter
        ''' from Parameters and Operand.Equal. It adds that parameter to the entity's Query under
        ''' QuerySource and returns it to the caller.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_lrcf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_lrcf, Parameters.Num_lrcf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaEs_lrcf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaEs_lrcf, Parameters.EmpresaEs_lrcf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BancoEs_lrcf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.BancoEs_lrcf, Parameters.BancoEs_lrcf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaEs_lrcf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaEs_lrcf, Parameters.ContaEs_lrcf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEs_lrcf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEs_lrcf, Parameters.NumEs_lrcf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EntSaiEs_lrcf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EntSaiEs_lrcf, Parameters.EntSaiEs_lrcf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodMotivo_lrcf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodMotivo_lrcf, Parameters.CodMotivo_lrcf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_lrcf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_lrcf, Parameters.UsrCad_lrcf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_lrcf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_lrcf, Parameters.DataCad_lrcf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_lrcf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_lrcf, Parameters.Obs_lrcf, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class

    End Class

    ''' <summary>
    ''' Uses the same register-once pattern as WhereClause. The parameters go to
    ''' Query.AddAggregateParameter, which takes no table name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Every read of a TearOff property adds another aggregate parameter, so the same column
        ''' can be aggregated more than once.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Num_lrcf As AggregateParameter
            Get
                If _Num_lrcf_W Is Nothing Then
                    _Num_lrcf_W = TearOff.Num_lrcf
                End If
                Return _Num_lrcf_W
            End Get
        End Property

        Public ReadOnly Property EmpresaEs_lrcf As AggregateParameter
            Get
                If _EmpresaEs_lrcf_W Is Nothing Then
                    _EmpresaEs_lrcf_W = TearOff.EmpresaEs_lrcf
                End If
                Return _EmpresaEs_lrcf_W
            End Get
        End Property

        Public ReadOnly Property BancoEs_lrcf As AggregateParameter
            Get
                If _BancoEs_lrcf_W Is Nothing Then
                    _BancoEs_lrcf_W = TearOff.BancoEs_lrcf
                End If
                Return _BancoEs_lrcf_W
            End Get
        End Property

        Public ReadOnly Property ContaEs_lrcf As AggregateParameter
            Get
                If _ContaEs_lrcf_W Is Nothing Then
                    _ContaEs_lrcf_W = TearOff.ContaEs_lrcf
                End If
                Return _ContaEs_lrcf_W
            End Get
        End Property

        Public ReadOnly Property NumEs_lrcf As AggregateParameter
            Get
                If _NumEs_lrcf_W Is Nothing Then
                    _NumEs_lrcf_W = TearOff.NumEs_lrcf
                End If
                Return _NumEs_lrcf_W
            End Get
        End Property

        Public ReadOnly Property EntSaiEs_lrcf As AggregateParameter
            Get
                If _EntSaiEs_lrcf_W Is Nothing Then
                    _EntSaiEs_lrcf_W = TearOff.EntSaiEs_lrcf
                End If
                Return _EntSaiEs_lrcf_W
            End Get
        End Property

        Public ReadOnly Property CodMotivo_lrcf As AggregateParameter
            Get
                If _CodMotivo_lrcf_W Is Nothing Then
                    _CodMotivo_lrcf_W = TearOff.CodMotivo_lrcf
                End If
                Return _CodMotivo_lrcf_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_lrcf As AggregateParameter
            Get
                If _UsrCad_lrcf_W Is Nothing Then
                    _UsrCad_lrcf_W = TearOff.UsrCad_lrcf
                End If
                Return _UsrCad_lrcf_W
            End Get
        End Property

        Public ReadOnly Property DataCad_lrcf As AggregateParameter
            Get
                If _DataCad_lrcf_W Is Nothing Then
                    _DataCad_lrcf_W = TearOff.DataCad_lrcf
                End If
                Return _DataCad_lrcf_W
            End Get
        End Property

        Public ReadOnly Property Obs_lrcf As AggregateParameter
            Get
                If _Obs_lrcf_W Is Nothing Then
                    _Obs_lrcf_W = TearOff.Obs_lrcf
                End If
                Return _Obs_lrcf_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes those registered on Query together, for the
        ''' same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_lrcf_W = Nothing
            _EmpresaEs_lrcf_W = Nothing
            _BancoEs_lrcf_W = Nothing
            _ContaEs_lrcf_W = Nothing
            _NumEs_lrcf_W = Nothing
            _EntSaiEs_lrcf_W = Nothing
            _CodMotivo_lrcf_W = Nothing
            _UsrCad_lrcf_W = Nothing
            _DataCad_lrcf_W = Nothing
            _Obs_lrcf_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Named with _W like the where cache, but these fields hold aggregate parameters. Nothing
        ''' means the column has not been registered since the last reset.
        ''' </summary>
        Private _Num_lrcf_W As AggregateParameter = Nothing
        Private _EmpresaEs_lrcf_W As AggregateParameter = Nothing
        Private _BancoEs_lrcf_W As AggregateParameter = Nothing
        Private _ContaEs_lrcf_W As AggregateParameter = Nothing
        Private _NumEs_lrcf_W As AggregateParameter = Nothing
        Private _EntSaiEs_lrcf_W As AggregateParameter = Nothing
        Private _CodMotivo_lrcf_W As AggregateParameter = Nothing
        Private _UsrCad_lrcf_W As AggregateParameter = Nothing
        Private _DataCad_lrcf_W As AggregateParameter = Nothing
        Private _Obs_lrcf_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The local is named where, but it holds an aggregate parameter. That parameter
            ''' carries only the column name and a fresh parameter from Parameters, with no operand.
            ''' </summary>
            Public ReadOnly Property Num_lrcf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_lrcf, Parameters.Num_lrcf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaEs_lrcf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaEs_lrcf, Parameters.EmpresaEs_lrcf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property BancoEs_lrcf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BancoEs_lrcf, Parameters.BancoEs_lrcf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaEs_lrcf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaEs_lrcf, Parameters.ContaEs_lrcf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEs_lrcf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEs_lrcf, Parameters.NumEs_lrcf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EntSaiEs_lrcf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EntSaiEs_lrcf, Parameters.EntSaiEs_lrcf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodMotivo_lrcf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodMotivo_lrcf, Parameters.CodMotivo_lrcf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_lrcf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_lrcf, Parameters.UsrCad_lrcf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_lrcf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_lrcf, Parameters.DataCad_lrcf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_lrcf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_lrcf, Parameters.Obs_lrcf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class

    End Class

    ''' <summary>
    ''' Wraps one JoinParameter and builds join conditions on it. The conditions live in the
    ''' JoinParameter's JoinConditions dictionary; the _J fields only cache them for this wrapper
    ''' instance.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built from the JoinParameter rather than from this clause. Any JoinClause wrapping the
        ''' same JoinParameter therefore finds the conditions this one created.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Passes the column name to AddResultColumnFromJoinedTable unchanged. Nothing here checks
        ''' that the name belongs to this table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and every cached _J field together. Clearing only the dictionary
        ''' would leave the column properties returning conditions that are no longer part of the
        ''' join. It is Protected, so only a derived class can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_lrcf_J = Nothing
            Me._EmpresaEs_lrcf_J = Nothing
            Me._BancoEs_lrcf_J = Nothing
            Me._ContaEs_lrcf_J = Nothing
            Me._NumEs_lrcf_J = Nothing
            Me._EntSaiEs_lrcf_J = Nothing
            Me._CodMotivo_lrcf_J = Nothing
            Me._UsrCad_lrcf_J = Nothing
            Me._DataCad_lrcf_J = Nothing
            Me._Obs_lrcf_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates the condition keyed by a column name taken from ColumnParameter with
        ''' '@' removed. With no FromJoinClause, Parameters.Num_lrcf gives the key Num_lrcf; with a
        ''' FromJoinClause whose alias is A, the key is [A].[Num_lrcf]. An existing entry is
        ''' returned unchanged, so Operand takes effect only when the condition is new.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim JCondition As JoinCondition
            Dim sFromColumn As String

            If FromJoinClause Is Nothing Then
                ' This bare-name key is the same one TearOffJoinParameter looks up. So
                ' AddJoinCondition(Nothing, Parameters.X) and the X column property resolve to one
                ' shared condition.
                sFromColumn = ColumnParameter.Name.Replace("@", "")
            Else 
                sFromColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(sFromColumn) Then
                 JCondition = DirectCast(_joinparameter.JoinConditions(sFromColumn), JoinCondition)
            Else
                ' Built with an empty third argument and Nothing as the last argument, whereas
                ' TearOffJoinParameter passes the table name in that last position.
                JCondition = New JoinCondition(sFromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(JCondition)
            End If

            
            Return JCondition
        End Function

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Returns the condition this wrapper already fetched. Otherwise it fetches one through
        ''' TearOff, which reuses any condition already in the dictionary before creating a new one.
        ''' </summary>
        Public ReadOnly Property Num_lrcf() As JoinCondition
            Get
                If _Num_lrcf_J IsNot Nothing Then 
                    Return _Num_lrcf_J
                Else 
                    _Num_lrcf_J = TearOff.Num_lrcf
                    Return _Num_lrcf_J
                End If
            End Get
        End Property

        Public ReadOnly Property EmpresaEs_lrcf() As JoinCondition
            Get
                If _EmpresaEs_lrcf_J IsNot Nothing Then 
                    Return _EmpresaEs_lrcf_J
                Else 
                    _EmpresaEs_lrcf_J = TearOff.EmpresaEs_lrcf
                    Return _EmpresaEs_lrcf_J
                End If
            End Get
        End Property

        Public ReadOnly Property BancoEs_lrcf() As JoinCondition
            Get
                If _BancoEs_lrcf_J IsNot Nothing Then 
                    Return _BancoEs_lrcf_J
                Else 
                    _BancoEs_lrcf_J = TearOff.BancoEs_lrcf
                    Return _BancoEs_lrcf_J
                End If
            End Get
        End Property

        Public ReadOnly Property ContaEs_lrcf() As JoinCondition
            Get
                If _ContaEs_lrcf_J IsNot Nothing Then 
                    Return _ContaEs_lrcf_J
                Else 
                    _ContaEs_lrcf_J = TearOff.ContaEs_lrcf
                    Return _ContaEs_lrcf_J
                End If
            End Get
        End Property

        Public ReadOnly Property NumEs_lrcf() As JoinCondition
            Get
                If _NumEs_lrcf_J IsNot Nothing Then 
                    Return _NumEs_lrcf_J
                Else 
                    _NumEs_lrcf_J = TearOff.NumEs_lrcf
                    Return _NumEs_lrcf_J
                End If
            End Get
        End Property

        Public ReadOnly Property EntSaiEs_lrcf() As JoinCondition
            Get
                If _EntSaiEs_lrcf_J IsNot Nothing Then 
                    Return _EntSaiEs_lrcf_J
                Else 
                    _EntSaiEs_lrcf_J = TearOff.EntSaiEs_lrcf
                    Return _EntSaiEs_lrcf_J
                End If
            End Get
        End Property

        Public ReadOnly Property CodMotivo_lrcf() As JoinCondition
            Get
                If _CodMotivo_lrcf_J IsNot Nothing Then 
                    Return _CodMotivo_lrcf_J
                Else 
                    _CodMotivo_lrcf_J = TearOff.CodMotivo_lrcf
                    Return _CodMotivo_lrcf_J
                End If
            End Get
        End Property

        Public ReadOnly Property UsrCad_lrcf() As JoinCondition
            Get
                If _UsrCad_lrcf_J IsNot Nothing Then 
                    Return _UsrCad_lrcf_J
                Else 
                    _UsrCad_lrcf_J = TearOff.UsrCad_lrcf
                    Return _UsrCad_lrcf_J
                End If
            End Get
        End Property

        Public ReadOnly Property DataCad_lrcf() As JoinCondition
            Get
                If _DataCad_lrcf_J IsNot Nothing Then 
                    Return _DataCad_lrcf_J
                Else 
                    _DataCad_lrcf_J = TearOff.DataCad_lrcf
                    Return _DataCad_lrcf_J
                End If
            End Get
        End Property

        Public ReadOnly Property Obs_lrcf() As JoinCondition
            Get
                If _Obs_lrcf_J IsNot Nothing Then 
                    Return _Obs_lrcf_J
                Else 
                    _Obs_lrcf_J = TearOff.Obs_lrcf
                    Return _Obs_lrcf_J
                End If
            End Get
        End Property

        ''' <summary>
        ''' Per-wrapper cache of join conditions. It is reset by ClearJoinConditions and starts
        ''' empty for every new JoinClause.
        ''' </summary>
        Private _Num_lrcf_J As JoinCondition = Nothing
        Private _EmpresaEs_lrcf_J As JoinCondition = Nothing
        Private _BancoEs_lrcf_J As JoinCondition = Nothing
        Private _ContaEs_lrcf_J As JoinCondition = Nothing
        Private _NumEs_lrcf_J As JoinCondition = Nothing
        Private _EntSaiEs_lrcf_J As JoinCondition = Nothing
        Private _CodMotivo_lrcf_J As JoinCondition = Nothing
        Private _UsrCad_lrcf_J As JoinCondition = Nothing
        Private _DataCad_lrcf_J As JoinCondition = Nothing
        Private _Obs_lrcf_J As JoinCondition = Nothing


        ''' <summary>
        ''' Each property returns the existing condition for its column from JoinConditions if there
        ''' is one. Otherwise it creates an Equal condition tagged with the table name, adds it and
        ''' returns it. Repeated reads therefore never add a duplicate, unlike the where and
        ''' aggregate tear-offs.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_lrcf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The early Return skips the local, so where is assigned and returned only
                    ' when a new condition is created.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_lrcf) Then 
                        Return _clause.JoinConditions(ColumnNames.Num_lrcf)
                    Else 
                        where = New JoinCondition(ColumnNames.Num_lrcf, Parameters.Num_lrcf, "", WhereParameter.Operand.Equal, False, Nothing, "LogReconhecimentoControleFinanceiro")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaEs_lrcf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaEs_lrcf) Then 
                        Return _clause.JoinConditions(ColumnNames.EmpresaEs_lrcf)
                    Else 
                        where = New JoinCondition(ColumnNames.EmpresaEs_lrcf, Parameters.EmpresaEs_lrcf, "", WhereParameter.Operand.Equal, False, Nothing, "LogReconhecimentoControleFinanceiro")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property BancoEs_lrcf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.BancoEs_lrcf) Then 
                        Return _clause.JoinConditions(ColumnNames.BancoEs_lrcf)
                    Else 
                        where = New JoinCondition(ColumnNames.BancoEs_lrcf, Parameters.BancoEs_lrcf, "", WhereParameter.Operand.Equal, False, Nothing, "LogReconhecimentoControleFinanceiro")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaEs_lrcf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ContaEs_lrcf) Then 
                        Return _clause.JoinConditions(ColumnNames.ContaEs_lrcf)
                    Else 
                        where = New JoinCondition(ColumnNames.ContaEs_lrcf, Parameters.ContaEs_lrcf, "", WhereParameter.Operand.Equal, False, Nothing, "LogReconhecimentoControleFinanceiro")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEs_lrcf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumEs_lrcf) Then 
                        Return _clause.JoinConditions(ColumnNames.NumEs_lrcf)
                    Else 
                        where = New JoinCondition(ColumnNames.NumEs_lrcf, Parameters.NumEs_lrcf, "", WhereParameter.Operand.Equal, False, Nothing, "LogReconhecimentoControleFinanceiro")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property EntSaiEs_lrcf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.EntSaiEs_lrcf) Then 
                        Return _clause.JoinConditions(ColumnNames.EntSaiEs_lrcf)
                    Else 
                        where = New JoinCondition(ColumnNames.EntSaiEs_lrcf, Parameters.EntSaiEs_lrcf, "", WhereParameter.Operand.Equal, False, Nothing, "LogReconhecimentoControleFinanceiro")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodMotivo_lrcf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodMotivo_lrcf) Then 
                        Return _clause.JoinConditions(ColumnNames.CodMotivo_lrcf)
                    Else 
                        where = New JoinCondition(ColumnNames.CodMotivo_lrcf, Parameters.CodMotivo_lrcf, "", WhereParameter.Operand.Equal, False, Nothing, "LogReconhecimentoControleFinanceiro")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_lrcf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_lrcf) Then 
                        Return _clause.JoinConditions(ColumnNames.UsrCad_lrcf)
                    Else 
                        where = New JoinCondition(ColumnNames.UsrCad_lrcf, Parameters.UsrCad_lrcf, "", WhereParameter.Operand.Equal, False, Nothing, "LogReconhecimentoControleFinanceiro")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_lrcf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_lrcf) Then 
                        Return _clause.JoinConditions(ColumnNames.DataCad_lrcf)
                    Else 
                        where = New JoinCondition(ColumnNames.DataCad_lrcf, Parameters.DataCad_lrcf, "", WhereParameter.Operand.Equal, False, Nothing, "LogReconhecimentoControleFinanceiro")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_lrcf() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obs_lrcf) Then 
                        Return _clause.JoinConditions(ColumnNames.Obs_lrcf)
                    Else 
                        where = New JoinCondition(ColumnNames.Obs_lrcf, Parameters.Obs_lrcf, "", WhereParameter.Operand.Equal, False, Nothing, "LogReconhecimentoControleFinanceiro")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause as JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Join list whose indexer wraps the stored JoinParameter for an alias in a JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' A new JoinClause is built on every lookup, so its _J cache starts empty each
                ' time. The conditions persist anyway because they are kept in the JoinParameter.
                ' An unknown alias returns Nothing, and a chained access such as
                ' Joins(alias).Num_lrcf then throws NullReferenceException.
                If Me.Contains(JoinedAlias) Then
                    Dim joinparameter As New JoinClause(MyBase.Item(JoinedAlias)) 
                    Return joinparameter
                Else 
                   Return Nothing
                End If
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Shared validation step for AddNew, Insert and Alter; it runs the not-null check. The bare
    ''' Throw rethrows the caught exception with its original stack trace.
    ''' </summary>
    Private Sub ValidaDados(objLogReconhecimentoControleFinanceiroInfo As Talledex.UAU.Repositorio.LogReconhecimentoControleFinanceiroInfo)
        Try
            Call ValidaDadosNotNull(objLogReconhecimentoControleFinanceiroInfo)                
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Num_lrcf As System.Int64)
    End Sub

    ''' <summary>
    ''' Collects the name of each missing required value and throws once, so the caller sees every
    ''' missing field together. If ContaEs_lrcf and UsrCad_lrcf are both Nothing and DataCad_lrcf is
    ''' set, the message argument is 'ContaEs_lrcf,UsrCad_lrcf,' with a trailing comma. When nothing
    ''' is missing, no exception is thrown.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objLogReconhecimentoControleFinanceiroInfo As Talledex.UAU.Repositorio.LogReconhecimentoControleFinanceiroInfo)
        Dim sMensagem As String = ""
        Try
            If objLogReconhecimentoControleFinanceiroInfo.ContaEs_lrcf Is Nothing Then
                sMensagem &= "ContaEs_lrcf,"
            End If
            If objLogReconhecimentoControleFinanceiroInfo.UsrCad_lrcf Is Nothing Then
                sMensagem &= "UsrCad_lrcf,"
            End If
            ' Uses = Nothing rather than Is Nothing. For a DateTime value this compares against
            ' DateTime's default, midnight on 1 January of year 1, so only that exact value counts
            ' as missing.
            If objLogReconhecimentoControleFinanceiroInfo.DataCad_lrcf = Nothing Then
                sMensagem &= "DataCad_lrcf,"
            End If
            If sMensagem <> "" Then Throw New ExceptionValoresInvalidos("", sMensagem)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then chooses the row to fill. With rows loaded, it searches with FindByPrimaryKey
    ''' and adds a row only when the search ends at EOF, so a matching loaded row is overwritten in
    ''' place. With no rows loaded it always adds one. The columns are then copied onto whichever
    ''' row is current.
    ''' </summary>
    Public Overloads Sub AddNew(objLogReconhecimentoControleFinanceiroInfo As Talledex.UAU.Repositorio.LogReconhecimentoControleFinanceiroInfo)
        Try
            Call ValidaDados(objLogReconhecimentoControleFinanceiroInfo)
            If (Me.RowCount <> 0) Then
                Me.FindByPrimaryKey(objLogReconhecimentoControleFinanceiroInfo)
                If (DirectCast(Me.DefaultView, RecordsetClass).EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Num_lrcf is not copied because it is the identity column. The insert command leaves
            ' it out and reads it back from SCOPE_IDENTITY.
            Me.EmpresaEs_lrcf = CType(objLogReconhecimentoControleFinanceiroInfo.EmpresaEs_lrcf, Int16)
            Me.BancoEs_lrcf = CType(objLogReconhecimentoControleFinanceiroInfo.BancoEs_lrcf, Int16)
            Me.ContaEs_lrcf = CType(objLogReconhecimentoControleFinanceiroInfo.ContaEs_lrcf, String)
            Me.NumEs_lrcf = CType(objLogReconhecimentoControleFinanceiroInfo.NumEs_lrcf, Int32)
            Me.EntSaiEs_lrcf = CType(objLogReconhecimentoControleFinanceiroInfo.EntSaiEs_lrcf, Byte)
            Me.CodMotivo_lrcf = CType(objLogReconhecimentoControleFinanceiroInfo.CodMotivo_lrcf, Int16)
            Me.UsrCad_lrcf = CType(objLogReconhecimentoControleFinanceiroInfo.UsrCad_lrcf, String)
            Me.DataCad_lrcf = CType(objLogReconhecimentoControleFinanceiroInfo.DataCad_lrcf, DateTime)
            ' Obs_lrcf is the only column whose null state is carried across: a null in the info
            ' object nulls the row's column instead of copying a value.
            If (objLogReconhecimentoControleFinanceiroInfo.IsColumnNull(objLogReconhecimentoControleFinanceiroInfo.ColumnNames.Obs_lrcf)) Then
                Me.SetColumnNull(objLogReconhecimentoControleFinanceiroInfo.ColumnNames.Obs_lrcf)
            Else
                Me.Obs_lrcf = CType(objLogReconhecimentoControleFinanceiroInfo.Obs_lrcf, String)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, passes the info object to the base Insert, then returns the object's Num_lrcf
    ''' narrowed with CInt. The value returned is whatever the base Insert leaves in Num_lrcf. A
    ''' value beyond Integer's range, such as 3000000000, makes CInt throw OverflowException after
    ''' the insert has already run.
    ''' </summary>
    Public Overloads Function Insert(objLogReconhecimentoControleFinanceiroInfo As Talledex.UAU.Repositorio.LogReconhecimentoControleFinanceiroInfo) As Integer
        Try
            Call ValidaDados(objLogReconhecimentoControleFinanceiroInfo)
            MyBase.Insert(objLogReconhecimentoControleFinanceiroInfo)
            Insert = CInt(objLogReconhecimentoControleFinanceiroInfo.Num_lrcf)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the same required-field check as AddNew and Insert before the base Alter. So an update
    ''' through an info object can't leave ContaEs_lrcf, UsrCad_lrcf or DataCad_lrcf missing.
    ''' </summary>
    Public Overloads Sub Alter(objLogReconhecimentoControleFinanceiroInfo As Talledex.UAU.Repositorio.LogReconhecimentoControleFinanceiroInfo)
        Try
            Call ValidaDados(objLogReconhecimentoControleFinanceiroInfo)
            MyBase.Alter(objLogReconhecimentoControleFinanceiroInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in an otherwise empty info object and delegates to the info overload. Both
    ''' entry points therefore share the same database and in-memory deletion.
    ''' </summary>
    Public Overloads Sub Delete(Num_lrcf As System.Int64)
        Try
            Call ValidaDELETE(Num_lrcf)
            Dim oLogReconhecimentoControleFinanceiroInfo As New LogReconhecimentoControleFinanceiroInfo
            oLogReconhecimentoControleFinanceiroInfo.Num_lrcf = Num_lrcf
            Delete(oLogReconhecimentoControleFinanceiroInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first, then keeps any loaded rows in step. It saves the
    ''' cursor position and filter, finds the loaded row with the same key, removes it from the
    ''' recordset and accepts that change, then restores the position and filter. With no rows
    ''' loaded, only the base delete runs.
    ''' </summary>
    Public Overloads Sub Delete(objLogReconhecimentoControleFinanceiroInfo As Talledex.UAU.Repositorio.LogReconhecimentoControleFinanceiroInfo)
         Dim oLogReconhecimentoControleFinanceiro As New LogReconhecimentoControleFinanceiro
         Try
            Call ValidaDELETE(objLogReconhecimentoControleFinanceiroInfo.Num_lrcf)
            MyBase.Delete(objLogReconhecimentoControleFinanceiroInfo)
            If (Me.RowCount <> 0) Then
                MyBase.ArmazenarPosicaoEFiltro()

                Dim ObjetoConsulta As New LogReconhecimentoControleFinanceiroInfo
                ObjetoConsulta.Num_lrcf = objLogReconhecimentoControleFinanceiroInfo.Num_lrcf

                Me.FindByPrimaryKey(ObjetoConsulta)
                If (Not DirectCast(Me.DefaultView, RecordsetClass).EOF) Then
                    ' adAffectCurrent limits both the delete and AcceptChanges to the found row.
                    ' When the key isn't among the loaded rows, the view is at EOF and nothing in
                    ' memory changes.
                    DirectCast(Me.DefaultView, RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Restores only inside the RowCount branch, pairing it with the
                ' ArmazenarPosicaoEFiltro call above. The caller's cursor and filter come back as
                ' they were before the search.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As Talledex.UAU.Repositorio.LogReconhecimentoControleFinanceiroInfo
        Dim oLogReconhecimentoControleFinanceiroInfo As New LogReconhecimentoControleFinanceiroInfo
        ' This condition is false when the view is at BOF or EOF, meaning it has no current
        ' row. In that case the info object comes back with the values it was constructed
        ' with.
        If ((Not DirectCast(Me.DefaultView, RecordsetClass).EOF) AndAlso (Not DirectCast(Me.DefaultView, RecordsetClass).BOF)) Then
            ' Num_lrcf is copied out here even though AddNew never writes it onto a row, so the
            ' key survives a read through GetInfoData.
            oLogReconhecimentoControleFinanceiroInfo.Num_lrcf = CType(Me.Num_lrcf, Int64)
            oLogReconhecimentoControleFinanceiroInfo.EmpresaEs_lrcf = CType(Me.EmpresaEs_lrcf, Int16)
            oLogReconhecimentoControleFinanceiroInfo.BancoEs_lrcf = CType(Me.BancoEs_lrcf, Int16)
            oLogReconhecimentoControleFinanceiroInfo.ContaEs_lrcf = CType(Me.ContaEs_lrcf, String)
            oLogReconhecimentoControleFinanceiroInfo.NumEs_lrcf = CType(Me.NumEs_lrcf, Int32)
            oLogReconhecimentoControleFinanceiroInfo.EntSaiEs_lrcf = CType(Me.EntSaiEs_lrcf, Byte)
            oLogReconhecimentoControleFinanceiroInfo.CodMotivo_lrcf = CType(Me.CodMotivo_lrcf, Int16)
            oLogReconhecimentoControleFinanceiroInfo.UsrCad_lrcf = CType(Me.UsrCad_lrcf, String)
            oLogReconhecimentoControleFinanceiroInfo.DataCad_lrcf = CType(Me.DataCad_lrcf, DateTime)
            ' A null Obs_lrcf is not copied, leaving the info object's value as constructed. The
            ' other columns are read without a null check.
            If Not Me.IsColumnNull(ColumnNames.Obs_lrcf) Then
                oLogReconhecimentoControleFinanceiroInfo.Obs_lrcf = CType(Me.Obs_lrcf, String)
            End If

        End If
        GetInfoData = oLogReconhecimentoControleFinanceiroInfo
    End Function

    ''' <summary>
    ''' Builds a positional INSERT whose ? placeholders bind in the order CreateParameters appends
    ''' parameters. With the nine non-key columns the text is INSERT INTO
    ''' [LogReconhecimentoControleFinanceiro] ([EmpresaEs_lrcf],...,[Obs_lrcf]) VALUES
    ''' (?,?,?,?,?,?,?,?,?) followed by SELECT ? = SCOPE_IDENTITY().
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()            
        Dim columns As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim args As System.Text.StringBuilder = New System.Text.StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        ' Skips the identity column so that it is neither listed nor given a value. Every other
        ' parameter adds '[name],' to the column list and '?,' to the value list, with the '@'
        ' removed from the name.
        For Each oParam As UAUADODB.Parameter In cmd.Parameters
            If (oParam.Name <> Parameters.Num_lrcf.Name) Then
                columns.Append("[")
                columns.Append(oParam.Name.Replace("@", ""))
                columns.Append("],")
                args.Append("?,")
            End If
        Next

        Dim pOut As UAUADODB.Parameter = New ParameterClass
        ' Takes the Num_lrcf parameter already in cmd and marks it as output, so the value
        ' SCOPE_IDENTITY produces comes back through it.
        pOut = cmd.Parameters.Item(Parameters.Num_lrcf.Name)
        pOut.Direction = ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) drops the trailing comma from each list. The closing ? binds to
        ' Num_lrcf because it is the last parameter in cmd. SCOPE_IDENTITY returns the identity
        ' value generated in the same scope, which here is this INSERT.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, columns.ToString(0, columns.Length - 1), args.ToString(0, args.Length - 1), "?"})

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same ten parameters in the same order as the insert. The statement text comes from
    ''' GetSQLUpdate, which receives that parameter collection, so any change to CreateParameters
    ''' affects both commands.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Needs only the key: the Num_lrcf parameter, the declaration text CriaDeclaracaoParametros
    ''' builds for it, and then DELETE FROM the table with the base class's key condition appended.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim columns As System.Text.StringBuilder = New System.Text.StringBuilder()

        Dim cmd As UAUADODB.Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_lrcf)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Fixes the parameter order shared by insert and update. Num_lrcf must stay last because the
    ''' insert's final ? placeholder is for it; moving it earlier would bind values to the wrong
    ''' columns.
    ''' </summary>
    Private Sub CreateParameters(cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.EmpresaEs_lrcf)
        cmd.Parameters.Append(Parameters.BancoEs_lrcf)
        cmd.Parameters.Append(Parameters.ContaEs_lrcf)
        cmd.Parameters.Append(Parameters.NumEs_lrcf)
        cmd.Parameters.Append(Parameters.EntSaiEs_lrcf)
        cmd.Parameters.Append(Parameters.CodMotivo_lrcf)
        cmd.Parameters.Append(Parameters.UsrCad_lrcf)
        cmd.Parameters.Append(Parameters.DataCad_lrcf)
        cmd.Parameters.Append(Parameters.Obs_lrcf)
        cmd.Parameters.Append(Parameters.Num_lrcf)

    End Sub
    
    ''' <summary>
    ''' Names the key column for the base class. The single entry must match ColumnNames.Num_lrcf
    ''' and the name LoadByPrimaryKey and GetDeleteCommand rely on through GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_lrcf"}
    End Function

    ''' <summary>
    ''' Tells the base class which column the database generates. It is the same column
    ''' GetInsertCommand leaves out of the insert list and reads back as an output.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_lrcf"
    End Function

    ''' <summary>
    ''' Positions the cursor by calling MoveNext repeatedly after Rewind, so the cost grows with
    ''' Index. An Index at or past RowCount makes RowCount - 1 moves, ending on the last row. An
    ''' Index of 0 or less stays where Rewind puts it. For example, with 5 rows, Item(2) makes
    ''' two moves to the third row, and Item(9) makes four moves.
    ''' </summary>
    Sub Item(ByVal Index As Integer)
        ' With no rows loaded, any Index of 0 or more lands here. The loop from 0 to -2 then makes
        ' no moves, leaving only the Rewind.
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            Dim i As Integer
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

        ElseIf (Index <= 0) Then
            Me.Rewind()
        Else
            Me.Rewind()
            Dim i As Integer
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Created on first read of Joins and kept for the life of the entity.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    
    ''' <summary>
    ''' On first read, creates the proxy and hands it to Query.SetJoins once. Later reads return
    ''' that same object, so the query and the caller share one join list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy

        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get

    End Property


    #Region "Where Clause"
    ''' <summary>
    ''' Created lazily with this entity, so every where filter built through it lands on this
    ''' entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then                    
                _whereClause = new WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created lazily with this entity, so every aggregate built through it lands on this entity's
    ''' Query.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Backing fields for Where and Aggregate. They stay Nothing until the first read of the
    ''' matching property.
    ''' </summary>
    Private _whereClause as WhereClause = Nothing
    Private _aggregateClause as AggregateClause = Nothing

    #End Region

    ''' <summary>
    ''' The single MyFields instance whose slots every typed accessor passes to GetField. It is
    ''' created with the object, so it exists before any property is read.
    ''' </summary>
    Private fields as MyFields = New MyFields()

End Class
