' Maps the InadimpEtapa table onto a SqlClientEntity, with typed and string-form accessors for its
' eleven columns and SQL text built around the two-part key NumIep_ine plus Num_ine. Reads go
' through LoadAll, LoadByPrimaryKey or the Where, Aggregate and Joins builders. Those builders
' register parameters on the entity's shared Query object and keep them registered until the
' matching reset or clear method runs. Writes take two routes. One uses InadimpEtapaInfo objects,
' which are validated before the base Insert, Alter or Delete runs, and then keeps the loaded rows
' in step. The other uses the insert, update and delete commands, which bind parameters in the
' order CreateParameters appends them.
#Region "Inclusões"
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

#End Region

''' <summary>
''' Cannot be created directly because it is MustInherit, so callers work through a derived class.
''' Every SQL string, query registration and join condition built below reads the table name from
''' QuerySource.
''' </summary>
Public MustInherit Class _InadimpEtapa
    Inherits SqlClientEntity

#Region "Construtores"
    Public Sub New()
        ' The table name set here is spliced into every SELECT, INSERT and DELETE text and passed
        ' as the source for where parameters, so changing it retargets all of them together.
        Me.QuerySource = "InadimpEtapa"
    End Sub

    ''' <summary>
    ''' Only forwards to the base, so it adds a blank row with no validation and no lookup for an
    ''' existing key, unlike the AddNew overload that takes an InadimpEtapaInfo.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' No parameters are needed because the statement has no WHERE clause, so Nothing is passed
        ' through to LoadFromSql.
        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the rows whose composite key matches both arguments. Both parameters go into the
    ''' dictionary, keyed by Parameter objects from the nested Parameters class, so LoadFromSql
    ''' receives the values alongside the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumIep_ine As Int32, ByVal Num_ine As Short) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim _WhereString As String = ""
        parameters.Add(_InadimpEtapa.Parameters.NumIep_ine, NumIep_ine)
        parameters.Add(_InadimpEtapa.Parameters.Num_ine, Num_ine)
        ' The text that CriaDeclaracaoParametros returns for this dictionary is placed ahead of
        ' the SELECT, so anything it sets up for @NumIep_ine and @Num_ine comes before the WHERE
        ' text that uses them.
        Dim sqlcmdParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' At this point _WhereString is still empty, so sqlcmd ends with "WHERE ". The key
        ' predicate is fetched on the next line and appended only inside the LoadFromSql call, so
        ' both lines are needed to form a complete statement.
        Dim sqlcmd As String = sqlcmdParameters & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & _WhereString
        _WhereString = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sqlcmd & _WhereString, parameters, CommandTypeEnum.adCmdText)
    End Function

#End Region
#Region "Propriedades"

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read, so nothing is cached here. The size
    ''' argument is 0 for fixed-width types, 8 for the three user columns and 1000 for Descr_ine.
    ''' Each name is the column name prefixed with "@", which the insert and join code strip to
    ''' recover the column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property NumIep_ine As Parameter
            Get
                ' Int matches the Int32 typed property and the Int32 argument of LoadByPrimaryKey.
                ' Along with Num_ine, it is one of the two parameters the delete command binds.
                Return UAUADODBUtil.CriaADODBAParameter("@NumIep_ine", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Num_ine As Parameter
            Get
                ' SmallInt matches the Short typed property, so a value outside -32768 to 32767
                ' cannot reach this parameter through the typed setter.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_ine", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumIeg_ine As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumIeg_ine", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataInicio_ine As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_ine", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataFim_ine As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFim_ine", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AtInat_ine As Parameter
            Get
                ' TinyInt pairs with the Byte property, which limits values to 0 through 255.
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_ine", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_ine As Parameter
            Get
                ' A VarChar size of 8 is shared with UsrResp_ine and UsrFinalizou_ine. The typed
                ' string setters below do not check length.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ine", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property UsrResp_ine As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrResp_ine", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property UsrFinalizou_ine As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrFinalizou_ine", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property Descr_ine As Parameter
            Get
                ' The longest column. Its size of 1000 applies to both the command parameters and
                ' the where and join parameters, because all of them read this property.
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_ine", SqlDbType.VarChar, 1000)
            End Get
        End Property
        Public Shared ReadOnly Property Pendente_ine As Parameter
            Get
                ' Bit pairs with the Boolean property Pendente_ine.
                Return UAUADODBUtil.CriaADODBAParameter("@Pendente_ine", SqlDbType.Bit, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Per-instance holder of one Field slot per column. Each typed accessor hands its slot to
    ''' GetField together with the column name.
    ''' </summary>
    Private fields As New MyFields

    ''' <summary>
    ''' One Field property per column. The names mirror ColumnNames so that each accessor pairs its
    ''' slot with the matching name string.
    ''' </summary>
    Private Class MyFields

        Public Property NumIep_ine As Field
        Public Property Num_ine As Field
        Public Property NumIeg_ine As Field
        Public Property DataInicio_ine As Field
        Public Property DataFim_ine As Field
        Public Property AtInat_ine As Field
        Public Property UsrCad_ine As Field
        Public Property UsrResp_ine As Field
        Public Property UsrFinalizou_ine As Field
        Public Property Descr_ine As Field
        Public Property Pendente_ine As Field
    End Class
    ''' <summary>
    ''' Typed accessors read and write the current row through the base Get and Set helpers and do
    ''' no null check of their own. For columns that may be null, such as DataFim_ine or
    ''' UsrFinalizou_ine, test IsColumnNull first or use the s_ string form.
    ''' </summary>
    Public Overridable Property NumIep_ine As Int32
        Get
            Return MyBase.GetInteger(GetField(Me.fields.NumIep_ine, "NumIep_ine"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(GetField(Me.fields.NumIep_ine, "NumIep_ine"), Value)
        End Set
    End Property
    Public Overridable Property Num_ine As Short
        Get
            Return MyBase.GetShort(GetField(Me.fields.Num_ine, "Num_ine"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(GetField(Me.fields.Num_ine, "Num_ine"), Value)
        End Set
    End Property
    Public Overridable Property NumIeg_ine As Short
        Get
            Return MyBase.GetShort(GetField(Me.fields.NumIeg_ine, "NumIeg_ine"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(GetField(Me.fields.NumIeg_ine, "NumIeg_ine"), Value)
        End Set
    End Property
    ''' <summary>
    ''' A DateTime column. AddNew(info) and GetInfoData copy DataInicio_ine unconditionally, while
    ''' DataFim_ine goes through an IsColumnNull check.
    ''' </summary>
    Public Overridable Property DataInicio_ine As DateTime
        Get
            Return MyBase.GetDateTime(GetField(Me.fields.DataInicio_ine, "DataInicio_ine"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(GetField(Me.fields.DataInicio_ine, "DataInicio_ine"), Value)
        End Set
    End Property
    Public Overridable Property DataFim_ine As DateTime
        Get
            Return MyBase.GetDateTime(GetField(Me.fields.DataFim_ine, "DataFim_ine"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(GetField(Me.fields.DataFim_ine, "DataFim_ine"), Value)
        End Set
    End Property
    ''' <summary>
    ''' A Byte accessor backed by a TinyInt column, so values stay in the 0 to 255 range.
    ''' </summary>
    Public Overridable Property AtInat_ine As Byte
        Get
            Return MyBase.GetByte(GetField(Me.fields.AtInat_ine, "AtInat_ine"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(GetField(Me.fields.AtInat_ine, "AtInat_ine"), Value)
        End Set
    End Property
    Public Overridable Property UsrCad_ine As String
        Get
            Return MyBase.GetString(GetField(Me.fields.UsrCad_ine, "UsrCad_ine"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(GetField(Me.fields.UsrCad_ine, "UsrCad_ine"), Value)
        End Set
    End Property
    Public Overridable Property UsrResp_ine As String
        Get
            Return MyBase.GetString(GetField(Me.fields.UsrResp_ine, "UsrResp_ine"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(GetField(Me.fields.UsrResp_ine, "UsrResp_ine"), Value)
        End Set
    End Property
    Public Overridable Property UsrFinalizou_ine As String
        Get
            Return MyBase.GetString(GetField(Me.fields.UsrFinalizou_ine, "UsrFinalizou_ine"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(GetField(Me.fields.UsrFinalizou_ine, "UsrFinalizou_ine"), Value)
        End Set
    End Property
    ''' <summary>
    ''' The description text. ValidaDadosNotNull rejects an info object whose Descr_ine is Nothing
    ''' before it reaches this setter through AddNew(info).
    ''' </summary>
    Public Overridable Property Descr_ine As String
        Get
            Return MyBase.GetString(GetField(Me.fields.Descr_ine, "Descr_ine"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(GetField(Me.fields.Descr_ine, "Descr_ine"), Value)
        End Set
    End Property
    ''' <summary>
    ''' A Boolean backed by a Bit column. Its string form is produced and parsed by the base Boolean
    ''' helpers.
    ''' </summary>
    Public Overridable Property Pendente_ine As Boolean
        Get
            Return MyBase.GetBoolean(GetField(Me.fields.Pendente_ine, "Pendente_ine"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(GetField(Me.fields.Pendente_ine, "Pendente_ine"), Value)
        End Set
    End Property
    ''' <summary>
    ''' The string form maps SQL NULL to an empty string and back. Reading a null NumIep_ine gives
    ''' "". Setting "" marks the column null. Setting "42" is parsed by SetIntegerAsString and then
    ''' stored through the typed NumIep_ine setter.
    ''' </summary>
    Public Overridable Property s_NumIep_ine As String
        Get
            If IsColumnNull(_InadimpEtapa.ColumnNames.NumIep_ine) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(GetField(Me.fields.NumIep_ine, "NumIep_ine"))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' here also marks the column null rather than failing.
            If String.Empty = value Then
                Me.SetColumnNull(_InadimpEtapa.ColumnNames.NumIep_ine)
            Else
                ' Assigning through Me.NumIep_ine rather than the field keeps the string setter on
                ' the same path as the typed setter, including any override in a derived class.
                Me.NumIep_ine = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same null-to-empty mapping for the Short key column. Parsing is done by SetShortAsString, so
    ''' a value outside the Short range depends on that helper's handling.
    ''' </summary>
    Public Overridable Property s_Num_ine As String
        Get
            If IsColumnNull(_InadimpEtapa.ColumnNames.Num_ine) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(GetField(Me.fields.Num_ine, "Num_ine"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InadimpEtapa.ColumnNames.Num_ine)
            Else
                Me.Num_ine = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumIeg_ine As String
        Get
            If IsColumnNull(_InadimpEtapa.ColumnNames.NumIeg_ine) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(GetField(Me.fields.NumIeg_ine, "NumIeg_ine"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InadimpEtapa.ColumnNames.NumIeg_ine)
            Else
                Me.NumIeg_ine = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The text form of the date is whatever GetDateTimeAsString produces, and the setter relies on
    ''' SetDateTimeAsString to parse it. Round-tripping through this property depends on those two
    ''' helpers agreeing.
    ''' </summary>
    Public Overridable Property s_DataInicio_ine As String
        Get
            If IsColumnNull(_InadimpEtapa.ColumnNames.DataInicio_ine) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(GetField(Me.fields.DataInicio_ine, "DataInicio_ine"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InadimpEtapa.ColumnNames.DataInicio_ine)
            Else
                Me.DataInicio_ine = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' DataFim_ine is one of the two columns the info methods treat as nullable, so an empty string
    ''' here is the usual way to clear the end date.
    ''' </summary>
    Public Overridable Property s_DataFim_ine As String
        Get
            If IsColumnNull(_InadimpEtapa.ColumnNames.DataFim_ine) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(GetField(Me.fields.DataFim_ine, "DataFim_ine"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InadimpEtapa.ColumnNames.DataFim_ine)
            Else
                Me.DataFim_ine = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_AtInat_ine As String
        Get
            If IsColumnNull(_InadimpEtapa.ColumnNames.AtInat_ine) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(GetField(Me.fields.AtInat_ine, "AtInat_ine"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InadimpEtapa.ColumnNames.AtInat_ine)
            Else
                Me.AtInat_ine = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' For string columns this mapping means an empty string can never be stored through the s_
    ''' form. Setting "" writes NULL, and reading NULL returns "", so the two are indistinguishable
    ''' here.
    ''' </summary>
    Public Overridable Property s_UsrCad_ine As String
        Get
            If IsColumnNull(_InadimpEtapa.ColumnNames.UsrCad_ine) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(GetField(Me.fields.UsrCad_ine, "UsrCad_ine"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InadimpEtapa.ColumnNames.UsrCad_ine)
            Else
                Me.UsrCad_ine = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_UsrResp_ine As String
        Get
            If IsColumnNull(_InadimpEtapa.ColumnNames.UsrResp_ine) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(GetField(Me.fields.UsrResp_ine, "UsrResp_ine"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InadimpEtapa.ColumnNames.UsrResp_ine)
            Else
                Me.UsrResp_ine = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' UsrFinalizou_ine is the other column that AddNew(info) and GetInfoData handle as nullable.
    ''' Clearing it with "" here matches how those methods carry a null across.
    ''' </summary>
    Public Overridable Property s_UsrFinalizou_ine As String
        Get
            If IsColumnNull(_InadimpEtapa.ColumnNames.UsrFinalizou_ine) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(GetField(Me.fields.UsrFinalizou_ine, "UsrFinalizou_ine"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InadimpEtapa.ColumnNames.UsrFinalizou_ine)
            Else
                Me.UsrFinalizou_ine = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    Public Overridable Property s_Descr_ine As String
        Get
            If IsColumnNull(_InadimpEtapa.ColumnNames.Descr_ine) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(GetField(Me.fields.Descr_ine, "Descr_ine"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InadimpEtapa.ColumnNames.Descr_ine)
            Else
                Me.Descr_ine = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The Boolean's string form goes through GetBooleanAsString and SetBooleanAsString. An empty
    ''' string still means NULL, not False.
    ''' </summary>
    Public Overridable Property s_Pendente_ine As String
        Get
            If IsColumnNull(_InadimpEtapa.ColumnNames.Pendente_ine) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(GetField(Me.fields.Pendente_ine, "Pendente_ine"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_InadimpEtapa.ColumnNames.Pendente_ine)
            Else
                Me.Pendente_ine = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "Métodos de Acesso"
    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and then reused for the life of the entity.
    ''' </summary>
    Private _columnNamesCom As InadimpEtapaColumnNames

    ''' <summary>
    ''' ColumnNames holds constants and is hidden from COM, so this method hands COM callers an
    ''' instance whose properties return the same strings.
    ''' </summary>
    Public Function ColumnNamesCOM() As InadimpEtapaColumnNames
        If Me._columnNamesCom Is Nothing Then
            Me._columnNamesCom = New InadimpEtapaColumnNames
        End If
        Return Me._columnNamesCom
    End Function

    ''' <summary>
    ''' Marked with ComClass so that COM clients can read the column names. Each property simply
    ''' returns the matching ColumnNames constant, so the two cannot drift apart.
    ''' </summary>
    <ComClass()>
    Public Class InadimpEtapaColumnNames

        Public Sub New()
        End Sub

        Public ReadOnly Property NumIep_ine As String
            Get
                Return _InadimpEtapa.ColumnNames.NumIep_ine
            End Get
        End Property
        Public ReadOnly Property Num_ine As String
            Get
                Return _InadimpEtapa.ColumnNames.Num_ine
            End Get
        End Property
        Public ReadOnly Property NumIeg_ine As String
            Get
                Return _InadimpEtapa.ColumnNames.NumIeg_ine
            End Get
        End Property
        Public ReadOnly Property DataInicio_ine As String
            Get
                Return _InadimpEtapa.ColumnNames.DataInicio_ine
            End Get
        End Property
        Public ReadOnly Property DataFim_ine As String
            Get
                Return _InadimpEtapa.ColumnNames.DataFim_ine
            End Get
        End Property
        Public ReadOnly Property AtInat_ine As String
            Get
                Return _InadimpEtapa.ColumnNames.AtInat_ine
            End Get
        End Property
        Public ReadOnly Property UsrCad_ine As String
            Get
                Return _InadimpEtapa.ColumnNames.UsrCad_ine
            End Get
        End Property
        Public ReadOnly Property UsrResp_ine As String
            Get
                Return _InadimpEtapa.ColumnNames.UsrResp_ine
            End Get
        End Property
        Public ReadOnly Property UsrFinalizou_ine As String
            Get
                Return _InadimpEtapa.ColumnNames.UsrFinalizou_ine
            End Get
        End Property
        Public ReadOnly Property Descr_ine As String
            Get
                Return _InadimpEtapa.ColumnNames.Descr_ine
            End Get
        End Property
        Public ReadOnly Property Pendente_ine As String
            Get
                Return _InadimpEtapa.ColumnNames.Pendente_ine
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Each constant equals the matching parameter name without its "@". GetInsertCommand builds
    ''' its column list from the stripped parameter names, and join keys rely on the same match, so
    ''' renaming one without the other breaks both.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const NumIep_ine As String = "NumIep_ine"
        Public Const Num_ine As String = "Num_ine"
        Public Const NumIeg_ine As String = "NumIeg_ine"
        Public Const DataInicio_ine As String = "DataInicio_ine"
        Public Const DataFim_ine As String = "DataFim_ine"
        Public Const AtInat_ine As String = "AtInat_ine"
        Public Const UsrCad_ine As String = "UsrCad_ine"
        Public Const UsrResp_ine As String = "UsrResp_ine"
        Public Const UsrFinalizou_ine As String = "UsrFinalizou_ine"
        Public Const Descr_ine As String = "Descr_ine"
        Public Const Pendente_ine As String = "Pendente_ine"

    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Lazily creates one WhereClause per entity. Every parameter it hands out is registered on
    ''' this entity's Query, so filters persist across loads until WhereClauseReset runs.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Builds equality filters over this entity's columns. The column properties below cache one
    ''' registered parameter each, while TearOff registers a new one on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity is stored as a BusinessEntity. Only its Query and QuerySource are used, to
        ''' register parameters.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause and reused. The parameters it produces are not cached.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each property read builds a new WhereParameter with the Equal operand and adds it to the
        ''' Query under QuerySource. Reading a column twice therefore adds two separate conditions,
        ''' which is how the same column can appear in more than one filter.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property NumIep_ine() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumIep_ine, Parameters.NumIep_ine, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property
                    ' changes the pending query, even if the returned parameter is never given a
                    ' value.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
              End Get
            End Property

            Public ReadOnly Property Num_ine() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ine, Parameters.Num_ine, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
              End Get
            End Property

            Public ReadOnly Property NumIeg_ine() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumIeg_ine, Parameters.NumIeg_ine, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
              End Get
            End Property

            Public ReadOnly Property DataInicio_ine() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_ine, Parameters.DataInicio_ine, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
              End Get
            End Property

            Public ReadOnly Property DataFim_ine() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFim_ine, Parameters.DataFim_ine, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
              End Get
            End Property

            Public ReadOnly Property AtInat_ine() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_ine, Parameters.AtInat_ine, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
              End Get
            End Property

            Public ReadOnly Property UsrCad_ine() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ine, Parameters.UsrCad_ine, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
              End Get
            End Property

            Public ReadOnly Property UsrResp_ine() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrResp_ine, Parameters.UsrResp_ine, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
              End Get
            End Property

            Public ReadOnly Property UsrFinalizou_ine() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrFinalizou_ine, Parameters.UsrFinalizou_ine, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
              End Get
            End Property

            Public ReadOnly Property Descr_ine() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_ine, Parameters.Descr_ine, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
              End Get
            End Property

            Public ReadOnly Property Pendente_ine() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Pendente_ine, Parameters.Pendente_ine, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
              End Get
            End Property


            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' The first read registers a parameter through TearOff and caches it. Later reads return
        ''' the same object, so assigning a value twice overwrites it instead of adding a second
        ''' condition on NumIep_ine.
        ''' </summary>
        Public ReadOnly Property NumIep_ine() As WhereParameter
            Get
                If Me._NumIep_ine_W Is Nothing Then
                    Me._NumIep_ine_W = TearOff.NumIep_ine
                End If
                Return Me._NumIep_ine_W
        End Get
        End Property

        Public ReadOnly Property Num_ine() As WhereParameter
            Get
                If Me._Num_ine_W Is Nothing Then
                    Me._Num_ine_W = TearOff.Num_ine
                End If
                Return Me._Num_ine_W
        End Get
        End Property

        Public ReadOnly Property NumIeg_ine() As WhereParameter
            Get
                If Me._NumIeg_ine_W Is Nothing Then
                    Me._NumIeg_ine_W = TearOff.NumIeg_ine
                End If
                Return Me._NumIeg_ine_W
        End Get
        End Property

        Public ReadOnly Property DataInicio_ine() As WhereParameter
            Get
                If Me._DataInicio_ine_W Is Nothing Then
                    Me._DataInicio_ine_W = TearOff.DataInicio_ine
                End If
                Return Me._DataInicio_ine_W
        End Get
        End Property

        Public ReadOnly Property DataFim_ine() As WhereParameter
            Get
                If Me._DataFim_ine_W Is Nothing Then
                    Me._DataFim_ine_W = TearOff.DataFim_ine
                End If
                Return Me._DataFim_ine_W
        End Get
        End Property

        Public ReadOnly Property AtInat_ine() As WhereParameter
            Get
                If Me._AtInat_ine_W Is Nothing Then
                    Me._AtInat_ine_W = TearOff.AtInat_ine
                End If
                Return Me._AtInat_ine_W
        End Get
        End Property

        Public ReadOnly Property UsrCad_ine() As WhereParameter
            Get
                If Me._UsrCad_ine_W Is Nothing Then
                    Me._UsrCad_ine_W = TearOff.UsrCad_ine
                End If
                Return Me._UsrCad_ine_W
        End Get
        End Property

        Public ReadOnly Property UsrResp_ine() As WhereParameter
            Get
                If Me._UsrResp_ine_W Is Nothing Then
                    Me._UsrResp_ine_W = TearOff.UsrResp_ine
                End If
                Return Me._UsrResp_ine_W
        End Get
        End Property

        Public ReadOnly Property UsrFinalizou_ine() As WhereParameter
            Get
                If Me._UsrFinalizou_ine_W Is Nothing Then
                    Me._UsrFinalizou_ine_W = TearOff.UsrFinalizou_ine
                End If
                Return Me._UsrFinalizou_ine_W
        End Get
        End Property

        Public ReadOnly Property Descr_ine() As WhereParameter
            Get
                If Me._Descr_ine_W Is Nothing Then
                    Me._Descr_ine_W = TearOff.Descr_ine
                End If
                Return Me._Descr_ine_W
        End Get
        End Property

        Public ReadOnly Property Pendente_ine() As WhereParameter
            Get
                If Me._Pendente_ine_W Is Nothing Then
                    Me._Pendente_ine_W = TearOff.Pendente_ine
                End If
                Return Me._Pendente_ine_W
        End Get
        End Property

        ''' <summary>
        ''' Both steps are required. Nulling only the caches would leave the old conditions on the
        ''' Query. Flushing only the Query would leave cached parameters that later reads return
        ''' without registering them again, so those filters would silently vanish.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._NumIep_ine_W = Nothing
            Me._Num_ine_W = Nothing
            Me._NumIeg_ine_W = Nothing
            Me._DataInicio_ine_W = Nothing
            Me._DataFim_ine_W = Nothing
            Me._AtInat_ine_W = Nothing
            Me._UsrCad_ine_W = Nothing
            Me._UsrResp_ine_W = Nothing
            Me._UsrFinalizou_ine_W = Nothing
            Me._Descr_ine_W = Nothing
            Me._Pendente_ine_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The tear-off is kept across resets, because it holds no per-filter state.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter = Nothing
        Private _NumIep_ine_W As WhereParameter = Nothing
        Private _Num_ine_W As WhereParameter = Nothing
        Private _NumIeg_ine_W As WhereParameter = Nothing
        Private _DataInicio_ine_W As WhereParameter = Nothing
        Private _DataFim_ine_W As WhereParameter = Nothing
        Private _AtInat_ine_W As WhereParameter = Nothing
        Private _UsrCad_ine_W As WhereParameter = Nothing
        Private _UsrResp_ine_W As WhereParameter = Nothing
        Private _UsrFinalizou_ine_W As WhereParameter = Nothing
        Private _Descr_ine_W As WhereParameter = Nothing
        Private _Pendente_ine_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Lazily creates one AggregateClause per entity. Aggregate parameters it registers persist on
    ''' the Query until AggregateClauseReset runs.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. Cached column properties register once, while
    ''' TearOff properties register on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once and reused. Each property read on it adds another aggregate parameter.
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
         ''' Each property wraps one column and its Parameter in a new AggregateParameter and
         ''' registers it through AddAggregateParameter. Unlike where parameters, no table source is
         ''' passed.
         ''' </summary>
         <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property NumIep_ine() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumIep_ine, Parameters.NumIep_ine)
                    ' Reading the property is enough to add the aggregate to the pending query, so
                    ' a stray read changes the result set.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
               End Get
            End Property

            Public ReadOnly Property Num_ine() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ine, Parameters.Num_ine)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
               End Get
            End Property

            Public ReadOnly Property NumIeg_ine() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumIeg_ine, Parameters.NumIeg_ine)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
               End Get
            End Property

            Public ReadOnly Property DataInicio_ine() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_ine, Parameters.DataInicio_ine)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
               End Get
            End Property

            Public ReadOnly Property DataFim_ine() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFim_ine, Parameters.DataFim_ine)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
               End Get
            End Property

            Public ReadOnly Property AtInat_ine() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_ine, Parameters.AtInat_ine)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
               End Get
            End Property

            Public ReadOnly Property UsrCad_ine() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ine, Parameters.UsrCad_ine)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
               End Get
            End Property

            Public ReadOnly Property UsrResp_ine() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrResp_ine, Parameters.UsrResp_ine)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
               End Get
            End Property

            Public ReadOnly Property UsrFinalizou_ine() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrFinalizou_ine, Parameters.UsrFinalizou_ine)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
               End Get
            End Property

            Public ReadOnly Property Descr_ine() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_ine, Parameters.Descr_ine)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
               End Get
            End Property

            Public ReadOnly Property Pendente_ine() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Pendente_ine, Parameters.Pendente_ine)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
               End Get
            End Property


            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' The first read registers and caches. Repeated reads return the same aggregate, so one
        ''' column appears once unless TearOff is used directly.
        ''' </summary>
        Public ReadOnly Property NumIep_ine() As AggregateParameter
            Get
                If Me._NumIep_ine_W Is Nothing Then
                    Me._NumIep_ine_W = TearOff.NumIep_ine
                End If
                Return Me._NumIep_ine_W
        End Get
        End Property

        Public ReadOnly Property Num_ine() As AggregateParameter
            Get
                If Me._Num_ine_W Is Nothing Then
                    Me._Num_ine_W = TearOff.Num_ine
                End If
                Return Me._Num_ine_W
        End Get
        End Property

        Public ReadOnly Property NumIeg_ine() As AggregateParameter
            Get
                If Me._NumIeg_ine_W Is Nothing Then
                    Me._NumIeg_ine_W = TearOff.NumIeg_ine
                End If
                Return Me._NumIeg_ine_W
        End Get
        End Property

        Public ReadOnly Property DataInicio_ine() As AggregateParameter
            Get
                If Me._DataInicio_ine_W Is Nothing Then
                    Me._DataInicio_ine_W = TearOff.DataInicio_ine
                End If
                Return Me._DataInicio_ine_W
        End Get
        End Property

        Public ReadOnly Property DataFim_ine() As AggregateParameter
            Get
                If Me._DataFim_ine_W Is Nothing Then
                    Me._DataFim_ine_W = TearOff.DataFim_ine
                End If
                Return Me._DataFim_ine_W
        End Get
        End Property

        Public ReadOnly Property AtInat_ine() As AggregateParameter
            Get
                If Me._AtInat_ine_W Is Nothing Then
                    Me._AtInat_ine_W = TearOff.AtInat_ine
                End If
                Return Me._AtInat_ine_W
        End Get
        End Property

        Public ReadOnly Property UsrCad_ine() As AggregateParameter
            Get
                If Me._UsrCad_ine_W Is Nothing Then
                    Me._UsrCad_ine_W = TearOff.UsrCad_ine
                End If
                Return Me._UsrCad_ine_W
        End Get
        End Property

        Public ReadOnly Property UsrResp_ine() As AggregateParameter
            Get
                If Me._UsrResp_ine_W Is Nothing Then
                    Me._UsrResp_ine_W = TearOff.UsrResp_ine
                End If
                Return Me._UsrResp_ine_W
        End Get
        End Property

        Public ReadOnly Property UsrFinalizou_ine() As AggregateParameter
            Get
                If Me._UsrFinalizou_ine_W Is Nothing Then
                    Me._UsrFinalizou_ine_W = TearOff.UsrFinalizou_ine
                End If
                Return Me._UsrFinalizou_ine_W
        End Get
        End Property

        Public ReadOnly Property Descr_ine() As AggregateParameter
            Get
                If Me._Descr_ine_W Is Nothing Then
                    Me._Descr_ine_W = TearOff.Descr_ine
                End If
                Return Me._Descr_ine_W
        End Get
        End Property

        Public ReadOnly Property Pendente_ine() As AggregateParameter
            Get
                If Me._Pendente_ine_W Is Nothing Then
                    Me._Pendente_ine_W = TearOff.Pendente_ine
                End If
                Return Me._Pendente_ine_W
        End Get
        End Property

        ''' <summary>
        ''' Clears the cached aggregates and flushes them from the Query together, for the same
        ''' reason as WhereClauseReset: otherwise stale cached objects would be returned without
        ''' being registered.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._NumIep_ine_W = Nothing
            Me._Num_ine_W = Nothing
            Me._NumIeg_ine_W = Nothing
            Me._DataInicio_ine_W = Nothing
            Me._DataFim_ine_W = Nothing
            Me._AtInat_ine_W = Nothing
            Me._UsrCad_ine_W = Nothing
            Me._UsrResp_ine_W = Nothing
            Me._UsrFinalizou_ine_W = Nothing
            Me._Descr_ine_W = Nothing
            Me._Pendente_ine_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _tearOff As TearOffAggregateParameter = Nothing
        Private _NumIep_ine_W As AggregateParameter = Nothing
        Private _Num_ine_W As AggregateParameter = Nothing
        Private _NumIeg_ine_W As AggregateParameter = Nothing
        Private _DataInicio_ine_W As AggregateParameter = Nothing
        Private _DataFim_ine_W As AggregateParameter = Nothing
        Private _AtInat_ine_W As AggregateParameter = Nothing
        Private _UsrCad_ine_W As AggregateParameter = Nothing
        Private _UsrResp_ine_W As AggregateParameter = Nothing
        Private _UsrFinalizou_ine_W As AggregateParameter = Nothing
        Private _Descr_ine_W As AggregateParameter = Nothing
        Private _Pendente_ine_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
    End Class

#End Region

#Region "Métodos de Uso Geral"
    ''' <summary>
    ''' Builds an INSERT covering every parameter that CreateParameters appends, with "?"
    ''' placeholders in the same order, so values bind positionally.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim parameters As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sqlCmd As New System.Text.StringBuilder
        Dim sqlFields As New System.Text.StringBuilder
        parameters.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(parameters)

        Dim p As UAUADODB.Parameter
        ' Each parameter name, minus its "@", becomes a bracketed column. With all eleven
        ' parameters this gives "[NumIep_ine],[Num_ine],...,[Pendente_ine]," alongside
        ' "?,?,...,?," holding eleven placeholders.
        For Each p In parameters.Parameters
            sqlCmd.Append("[")
            sqlCmd.Append(p.Name.Replace("@", ""))
            sqlCmd.Append("],")
            sqlFields.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from both lists. This is sound because
        ' CreateParameters always appends eleven parameters, so neither builder is empty.
        parameters.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlCmd.ToString(0, sqlCmd.Length - 1), sqlFields.ToString(0, sqlFields.Length - 1))
        Return parameters
    End Function

    ''' <summary>
    ''' Binds the same eleven parameters as the insert. GetSQLUpdate builds the statement text from
    ''' that collection, so the parameter order here must match what it expects.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim parameters As Command = New CommandClass
        parameters.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(parameters)
        parameters.CommandText = GetSQLUpdate(parameters.Parameters)

        Return parameters
    End Function

    ''' <summary>
    ''' Binds only the two key parameters, NumIep_ine then Num_ine, matching the key order returned
    ''' by GetPrimaryKeyFields.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim parameters As Command = New CommandClass
        parameters.CommandType = CommandTypeEnum.adCmdText
        parameters.Parameters.Append(_InadimpEtapa.Parameters.NumIep_ine)
        parameters.Parameters.Append(_InadimpEtapa.Parameters.Num_ine)
        ' CommandText starts as the CriaDeclaracaoParametros text for the two key parameters, and
        ' the DELETE is appended after it, following the same layout as LoadByPrimaryKey.
        parameters.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        parameters.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return parameters
    End Function

    ''' <summary>
    ''' The order here fixes both the column order and the placeholder order of the insert, and the
    ''' parameter order handed to GetSQLUpdate. Adding a column means adding it here and in
    ''' Parameters and ColumnNames.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.NumIep_ine)
        cmd.Parameters.Append(Parameters.Num_ine)
        cmd.Parameters.Append(Parameters.NumIeg_ine)
        cmd.Parameters.Append(Parameters.DataInicio_ine)
        cmd.Parameters.Append(Parameters.DataFim_ine)
        cmd.Parameters.Append(Parameters.AtInat_ine)
        cmd.Parameters.Append(Parameters.UsrCad_ine)
        cmd.Parameters.Append(Parameters.UsrResp_ine)
        cmd.Parameters.Append(Parameters.UsrFinalizou_ine)
        cmd.Parameters.Append(Parameters.Descr_ine)
        cmd.Parameters.Append(Parameters.Pendente_ine)
    End Sub
    ''' <summary>
    ''' Returns the composite key in the order NumIep_ine, Num_ine, which is the order the delete
    ''' command and LoadByPrimaryKey add their parameters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim pk As String()
        ' ReDim pk(1) creates indexes 0 and 1, so the array holds exactly the two key columns.
        ReDim pk(1)
        pk(0) = _InadimpEtapa.ColumnNames.NumIep_ine
        pk(1) = _InadimpEtapa.ColumnNames.Num_ine

        Return pk
    End Function
    ''' <summary>
    ''' Positions the cursor by index, counting from zero. For 0 &lt; Index &lt; RowCount it rewinds
    ''' and steps forward Index times. With 5 rows, Index 3 makes three MoveNext calls and lands on
    ''' the fourth row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' Any Index at or beyond RowCount steps to the last row, which leaves the cursor
        ' there. With no rows, RowCount is 0 and even Index 0 takes this branch, so it only
        ' rewinds.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With 5 rows the loop runs for row = 0 to 3, making four MoveNext calls from the
            ' first row, which lands on the fifth and last row.
            For row As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For row As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub
    ''' <summary>
    ''' Created on first access and handed to Query.SetJoins at that moment only. Later reads return
    ''' the same proxy, so joins added through it reach the query without being set again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return Me._joins
        End Get
    End Property

    ''' <summary>
    ''' Deletes by key alone. It fills a fresh InadimpEtapaInfo with only the two key fields and
    ''' passes it to the Info overload, which performs the database delete and the in-memory
    ''' removal.
    ''' </summary>
    Public Overloads Sub Delete(ByVal NumIep_ine As Int32, ByVal Num_ine As Short)

        Try

            ValidaDELETE(NumIep_ine, Num_ine)
            Dim objInadimpEtapaInfo As New InadimpEtapaInfo()
            objInadimpEtapaInfo.NumIep_ine = NumIep_ine
            objInadimpEtapaInfo.Num_ine = Num_ine
            Me.Delete(objInadimpEtapaInfo)

        Catch ex As System.Exception
            ' A bare Throw rethrows the same exception with its original stack trace. The
            ' surrounding Try adds no handling.
            Throw
        End Try

    End Sub

#End Region

#Region "Encapsulamentos de Data Access"
    ''' <summary>
    ''' Wraps one JoinParameter from the query's join list. It adds conditions and result columns to
    ''' that shared parameter and caches one condition per column of this table.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' The wrapped JoinParameter is shared. Each JoinClause built over it sees and changes the
        ''' same condition dictionary and result columns.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause. Its properties look up or add conditions keyed by the bare
        ''' column name.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result set through the wrapped JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the shared condition dictionary and drops every cached condition. Doing only one
        ''' of the two would leave cached properties returning conditions that are no longer
        ''' registered.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumIep_ine_J = Nothing
            _Num_ine_J = Nothing
            _NumIeg_ine_J = Nothing
            _DataInicio_ine_J = Nothing
            _DataFim_ine_J = Nothing
            _AtInat_ine_J = Nothing
            _UsrCad_ine_J = Nothing
            _UsrResp_ine_J = Nothing
            _UsrFinalizou_ine_J = Nothing
            _Descr_ine_J = Nothing
            _Pendente_ine_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim join As JoinCondition
            Dim columnKey As String
            If FromJoinClause Is Nothing Then
                columnKey = ColumnParameter.Name.Replace("@", "")
            Else
                columnKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & String.Concat("[", ColumnParameter.Name.Replace("@", ""), "]")
            End If
            ' An existing condition with the same key is returned as it is. A second call with a
            ' different Operand therefore does not change the stored operand.
            If Me._joinparameter.JoinConditions.ContainsKey(columnKey) Then
                join = _joinparameter.JoinConditions(columnKey)
            Else
                ' Conditions created here pass Nothing as the entity name, while the tear-off
                ' properties pass "InadimpEtapa". Both use the bare column name as the key when
                ' FromJoinClause is Nothing, so whichever registers first decides which entity
                ' name is stored.
                join = New JoinCondition(columnKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(join)
            End If

            Return join
        End Function

        ''' <summary>
        ''' The first read obtains the condition through TearOff and caches it on this JoinClause.
        ''' JoinsProxy builds a new JoinClause on each indexer read, so this cache lasts only as
        ''' long as the caller keeps the same clause.
        ''' </summary>
        Public ReadOnly Property NumIep_ine() As JoinCondition
            Get
                If Me._NumIep_ine_J Is Nothing Then
                    Me._NumIep_ine_J = TearOff.NumIep_ine
                End If
                Return Me._NumIep_ine_J
            End Get
        End Property

        Public ReadOnly Property Num_ine() As JoinCondition
            Get
                If Me._Num_ine_J Is Nothing Then
                    Me._Num_ine_J = TearOff.Num_ine
                End If
                Return Me._Num_ine_J
            End Get
        End Property

        Public ReadOnly Property NumIeg_ine() As JoinCondition
            Get
                If Me._NumIeg_ine_J Is Nothing Then
                    Me._NumIeg_ine_J = TearOff.NumIeg_ine
                End If
                Return Me._NumIeg_ine_J
            End Get
        End Property

        Public ReadOnly Property DataInicio_ine() As JoinCondition
            Get
                If Me._DataInicio_ine_J Is Nothing Then
                    Me._DataInicio_ine_J = TearOff.DataInicio_ine
                End If
                Return Me._DataInicio_ine_J
            End Get
        End Property

        Public ReadOnly Property DataFim_ine() As JoinCondition
            Get
                If Me._DataFim_ine_J Is Nothing Then
                    Me._DataFim_ine_J = TearOff.DataFim_ine
                End If
                Return Me._DataFim_ine_J
            End Get
        End Property

        Public ReadOnly Property AtInat_ine() As JoinCondition
            Get
                If Me._AtInat_ine_J Is Nothing Then
                    Me._AtInat_ine_J = TearOff.AtInat_ine
                End If
                Return Me._AtInat_ine_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_ine() As JoinCondition
            Get
                If Me._UsrCad_ine_J Is Nothing Then
                    Me._UsrCad_ine_J = TearOff.UsrCad_ine
                End If
                Return Me._UsrCad_ine_J
            End Get
        End Property

        Public ReadOnly Property UsrResp_ine() As JoinCondition
            Get
                If Me._UsrResp_ine_J Is Nothing Then
                    Me._UsrResp_ine_J = TearOff.UsrResp_ine
                End If
                Return Me._UsrResp_ine_J
            End Get
        End Property

        Public ReadOnly Property UsrFinalizou_ine() As JoinCondition
            Get
                If Me._UsrFinalizou_ine_J Is Nothing Then
                    Me._UsrFinalizou_ine_J = TearOff.UsrFinalizou_ine
                End If
                Return Me._UsrFinalizou_ine_J
            End Get
        End Property

        Public ReadOnly Property Descr_ine() As JoinCondition
            Get
                If Me._Descr_ine_J Is Nothing Then
                    Me._Descr_ine_J = TearOff.Descr_ine
                End If
                Return Me._Descr_ine_J
            End Get
        End Property

        Public ReadOnly Property Pendente_ine() As JoinCondition
            Get
                If Me._Pendente_ine_J Is Nothing Then
                    Me._Pendente_ine_J = TearOff.Pendente_ine
                End If
                Return Me._Pendente_ine_J
            End Get
        End Property
        '-----------------------------------------------------------------------------------------------"
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Each property looks up its column in the shared JoinConditions dictionary by bare
            ''' column name and adds an Equal condition tagged with "InadimpEtapa" when none is
            ''' present, so repeated reads never create duplicates.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumIep_ine() As JoinCondition
                Get
                    Dim AliasEntityColumn As String = ColumnNames.NumIep_ine
                    Dim entityName As String = "InadimpEtapa"
                    Dim join As JoinCondition
                    ' Keying by the ColumnNames constant makes this lookup match conditions made
                    ' by AddJoinCondition with no FromJoinClause, because the "@" stripped from
                    ' the parameter name leaves the same string.
                    If Me._clause.JoinConditions.ContainsKey(AliasEntityColumn) Then
                        join = _clause.JoinConditions(AliasEntityColumn)
                    Else
                        join = New JoinCondition(AliasEntityColumn, Parameters.NumIep_ine, "", WhereParameter.Operand.Equal, False, Nothing, entityName)
                        _clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property


            Public ReadOnly Property Num_ine() As JoinCondition
                Get
                    Dim AliasEntityColumn As String = ColumnNames.Num_ine
                    Dim entityName As String = "InadimpEtapa"
                    Dim join As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(AliasEntityColumn) Then
                        join = _clause.JoinConditions(AliasEntityColumn)
                    Else
                        join = New JoinCondition(AliasEntityColumn, Parameters.Num_ine, "", WhereParameter.Operand.Equal, False, Nothing, entityName)
                        _clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property


            Public ReadOnly Property NumIeg_ine() As JoinCondition
                Get
                    Dim AliasEntityColumn As String = ColumnNames.NumIeg_ine
                    Dim entityName As String = "InadimpEtapa"
                    Dim join As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(AliasEntityColumn) Then
                        join = _clause.JoinConditions(AliasEntityColumn)
                    Else
                        join = New JoinCondition(AliasEntityColumn, Parameters.NumIeg_ine, "", WhereParameter.Operand.Equal, False, Nothing, entityName)
                        _clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property


            Public ReadOnly Property DataInicio_ine() As JoinCondition
                Get
                    Dim AliasEntityColumn As String = ColumnNames.DataInicio_ine
                    Dim entityName As String = "InadimpEtapa"
                    Dim join As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(AliasEntityColumn) Then
                        join = _clause.JoinConditions(AliasEntityColumn)
                    Else
                        join = New JoinCondition(AliasEntityColumn, Parameters.DataInicio_ine, "", WhereParameter.Operand.Equal, False, Nothing, entityName)
                        _clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property


            Public ReadOnly Property DataFim_ine() As JoinCondition
                Get
                    Dim AliasEntityColumn As String = ColumnNames.DataFim_ine
                    Dim entityName As String = "InadimpEtapa"
                    Dim join As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(AliasEntityColumn) Then
                        join = _clause.JoinConditions(AliasEntityColumn)
                    Else
                        join = New JoinCondition(AliasEntityColumn, Parameters.DataFim_ine, "", WhereParameter.Operand.Equal, False, Nothing, entityName)
                        _clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property


            Public ReadOnly Property AtInat_ine() As JoinCondition
                Get
                    Dim AliasEntityColumn As String = ColumnNames.AtInat_ine
                    Dim entityName As String = "InadimpEtapa"
                    Dim join As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(AliasEntityColumn) Then
                        join = _clause.JoinConditions(AliasEntityColumn)
                    Else
                        join = New JoinCondition(AliasEntityColumn, Parameters.AtInat_ine, "", WhereParameter.Operand.Equal, False, Nothing, entityName)
                        _clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property


            Public ReadOnly Property UsrCad_ine() As JoinCondition
                Get
                    Dim AliasEntityColumn As String = ColumnNames.UsrCad_ine
                    Dim entityName As String = "InadimpEtapa"
                    Dim join As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(AliasEntityColumn) Then
                        join = _clause.JoinConditions(AliasEntityColumn)
                    Else
                        join = New JoinCondition(AliasEntityColumn, Parameters.UsrCad_ine, "", WhereParameter.Operand.Equal, False, Nothing, entityName)
                        _clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property


            Public ReadOnly Property UsrResp_ine() As JoinCondition
                Get
                    Dim AliasEntityColumn As String = ColumnNames.UsrResp_ine
                    Dim entityName As String = "InadimpEtapa"
                    Dim join As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(AliasEntityColumn) Then
                        join = _clause.JoinConditions(AliasEntityColumn)
                    Else
                        join = New JoinCondition(AliasEntityColumn, Parameters.UsrResp_ine, "", WhereParameter.Operand.Equal, False, Nothing, entityName)
                        _clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property


            Public ReadOnly Property UsrFinalizou_ine() As JoinCondition
                Get
                    Dim AliasEntityColumn As String = ColumnNames.UsrFinalizou_ine
                    Dim entityName As String = "InadimpEtapa"
                    Dim join As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(AliasEntityColumn) Then
                        join = _clause.JoinConditions(AliasEntityColumn)
                    Else
                        join = New JoinCondition(AliasEntityColumn, Parameters.UsrFinalizou_ine, "", WhereParameter.Operand.Equal, False, Nothing, entityName)
                        _clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property


            Public ReadOnly Property Descr_ine() As JoinCondition
                Get
                    Dim AliasEntityColumn As String = ColumnNames.Descr_ine
                    Dim entityName As String = "InadimpEtapa"
                    Dim join As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(AliasEntityColumn) Then
                        join = _clause.JoinConditions(AliasEntityColumn)
                    Else
                        join = New JoinCondition(AliasEntityColumn, Parameters.Descr_ine, "", WhereParameter.Operand.Equal, False, Nothing, entityName)
                        _clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property


            Public ReadOnly Property Pendente_ine() As JoinCondition
                Get
                    Dim AliasEntityColumn As String = ColumnNames.Pendente_ine
                    Dim entityName As String = "InadimpEtapa"
                    Dim join As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(AliasEntityColumn) Then
                        join = _clause.JoinConditions(AliasEntityColumn)
                    Else
                        join = New JoinCondition(AliasEntityColumn, Parameters.Pendente_ine, "", WhereParameter.Operand.Equal, False, Nothing, entityName)
                        _clause.AddJoinCondition(join)
                    End If

                    Return join
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
        ''' <summary>
        ''' One cached condition per column, all cleared by ClearJoinConditions. The wrapped
        ''' JoinParameter below is the state these caches mirror.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter = Nothing
        Private _NumIep_ine_J As JoinCondition = Nothing
        Private _Num_ine_J As JoinCondition = Nothing
        Private _NumIeg_ine_J As JoinCondition = Nothing
        Private _DataInicio_ine_J As JoinCondition = Nothing
        Private _DataFim_ine_J As JoinCondition = Nothing
        Private _AtInat_ine_J As JoinCondition = Nothing
        Private _UsrCad_ine_J As JoinCondition = Nothing
        Private _UsrResp_ine_J As JoinCondition = Nothing
        Private _UsrFinalizou_ine_J As JoinCondition = Nothing
        Private _Descr_ine_J As JoinCondition = Nothing
        Private _Pendente_ine_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter

    End Class

    ''' <summary>
    ''' A list of join parameters keyed by alias. It is handed to the Query once, through the Joins
    ''' property.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        Public Sub New()      
            MyBase.New
        End Sub
    
        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list, so callers must check before using
        ''' the result.
        ''' </summary>
        Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get

                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on every read. Its cached conditions are not kept
                    ' between reads, but the underlying JoinParameter and its dictionary are
                    ' shared, so conditions persist.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    Private _joins As JoinsProxy = Nothing
#End Region

#Region "Métodos de Validação"
    ''' <summary>
    ''' Validates, then either reuses the loaded row with the same key or appends a new one, and
    ''' copies every column from the info object onto that row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objInadimpEtapaInfo As InadimpEtapaInfo)
        Try

            ValidaDados(objInadimpEtapaInfo)
            ' When rows are loaded, FindByPrimaryKey positions the view. EOF means no row has this
            ' key, so a new row is added. Otherwise the found row is overwritten in place, which
            ' avoids duplicating a key already in memory.
            If (Not Me.RowCount = 0) Then
                Me.FindByPrimaryKey(objInadimpEtapaInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With nothing loaded there is nothing to search, so a row is always added.
                MyBase.AddNew()
            End If

            ' The key columns are written first. Every other column follows, so the row ends up
            ' fully populated whether it was new or reused.
            Me.NumIep_ine = objInadimpEtapaInfo.NumIep_ine
            Me.Num_ine = objInadimpEtapaInfo.Num_ine
            Me.NumIeg_ine = objInadimpEtapaInfo.NumIeg_ine
            Me.DataInicio_ine = objInadimpEtapaInfo.DataInicio_ine
            ' DataFim_ine and UsrFinalizou_ine are the only columns copied with a null check. A
            ' null in the info object becomes NULL here instead of the value the typed getter
            ' would return.
            If objInadimpEtapaInfo.IsColumnNull(objInadimpEtapaInfo.ColumnNames.DataFim_ine) Then
                Me.SetColumnNull(objInadimpEtapaInfo.ColumnNames.DataFim_ine)
            Else
                Me.DataFim_ine = objInadimpEtapaInfo.DataFim_ine
            End If
            Me.AtInat_ine = objInadimpEtapaInfo.AtInat_ine
            Me.UsrCad_ine = objInadimpEtapaInfo.UsrCad_ine
            Me.UsrResp_ine = objInadimpEtapaInfo.UsrResp_ine
            If objInadimpEtapaInfo.IsColumnNull(objInadimpEtapaInfo.ColumnNames.UsrFinalizou_ine) Then
                Me.SetColumnNull(objInadimpEtapaInfo.ColumnNames.UsrFinalizou_ine)
            Else
                Me.UsrFinalizou_ine = objInadimpEtapaInfo.UsrFinalizou_ine
            End If
            Me.Descr_ine = objInadimpEtapaInfo.Descr_ine
            Me.Pendente_ine = objInadimpEtapaInfo.Pendente_ine

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base insert, so an info object that fails ValidaDadosNotNull
    ''' never reaches the database.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objInadimpEtapaInfo As InadimpEtapaInfo)
        Try
            ValidaDados(objInadimpEtapaInfo)
            MyBase.Insert(objInadimpEtapaInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert, applied before the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objInadimpEtapaInfo As InadimpEtapaInfo)
        Try
            ValidaDados(objInadimpEtapaInfo)
            MyBase.Alter(objInadimpEtapaInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Currently consists only of the not-null checks. Any further validation added here applies to
    ''' AddNew(info), Insert and Alter together.
    ''' </summary>
    Private Sub ValidaDados(ByVal objInadimpEtapaInfo As InadimpEtapaInfo)
        Try
            ValidaDadosNotNull(objInadimpEtapaInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumIep_ine As Int32, ByVal Num_ine As Short)
    End Sub

    ''' <summary>
    ''' Collects the name of every failing column into one comma-terminated list and throws once at
    ''' the end. If UsrCad_ine and Descr_ine are both Nothing, the message list is
    ''' "UsrCad_ine,Descr_ine,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objInadimpEtapaInfo As InadimpEtapaInfo)

        Dim strErrors As String = ""

        Try
            ' DataInicio_ine counts as missing when it equals the value CDate yields for this
            ' midnight literal. DataFim_ine is not checked, because it may be null.
            If (objInadimpEtapaInfo.DataInicio_ine = CDate("#12:00:00 AM#")) Then
                strErrors &= "DataInicio_ine,"
            End If

            ' Only Nothing fails this check. An empty string passes, as it does for UsrResp_ine
            ' and Descr_ine.
            If (objInadimpEtapaInfo.UsrCad_ine Is Nothing) Then
                strErrors &= "UsrCad_ine,"
            End If

            If (objInadimpEtapaInfo.UsrResp_ine Is Nothing) Then
                strErrors &= "UsrResp_ine,"
            End If

            If (objInadimpEtapaInfo.Descr_ine Is Nothing) Then
                strErrors &= "Descr_ine,"
            End If

            If strErrors <> "" Then
                ' Thrown only when at least one name was collected. The first argument is an empty
                ' string, and the column list goes in the second.
                Throw New ExceptionValoresInvalidos("", strErrors)
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Deletes the row through the base, then removes the same key from the loaded rows so that the
    ''' in-memory view agrees with the table.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objInadimpEtapaInfo As InadimpEtapaInfo)

        Dim objInadimpEtapa As New InadimpEtapa()

        Try

            ValidaDELETE(objInadimpEtapaInfo.NumIep_ine, objInadimpEtapaInfo.Num_ine)
            MyBase.Delete(objInadimpEtapaInfo)

            ' With no rows loaded there is nothing in memory to reconcile, so only the base delete
            ' runs.
            If (Not Me.RowCount = 0) Then

                ' The current position and filter are saved before FindByPrimaryKey moves the
                ' cursor, and restored at the end, so the caller's place in the view survives the
                ' removal.
                Me.ArmazenarPosicaoEFiltro()

                ' A separate info object carrying only the key is searched for, so the lookup
                ' matches on NumIep_ine and Num_ine alone.
                Dim objInadimpEtapaInfoKey As New InadimpEtapaInfo()

                objInadimpEtapaInfoKey.NumIep_ine = objInadimpEtapaInfo.NumIep_ine
                objInadimpEtapaInfoKey.Num_ine = objInadimpEtapaInfo.Num_ine

                Me.FindByPrimaryKey(objInadimpEtapaInfoKey)

                If (Not Me.DefaultView.EOF) Then
                    ' The row is deleted from the view and the change is accepted right away. This
                    ' keeps a later save from trying to delete in the table a row that the base
                    ' call already removed.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not the key was found, so the saved position and filter are
                ' always put back.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As System.Exception
            Throw
        End Try

    End Sub

#Region "C.G.T"
    ''' <summary>
    ''' Copies the current row into a new info object. The object is returned empty when EOF
    ''' or BOF is true, which is the state with no current row.
    ''' </summary>
    Public Function GetInfoData() As InadimpEtapaInfo
        Dim objInadimpEtapaInfo As New InadimpEtapaInfo
        ' Both EOF and BOF are checked. In either state there is no current row to read, and the
        ' object comes back with its defaults.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objInadimpEtapaInfo.NumIep_ine = Me.NumIep_ine
            objInadimpEtapaInfo.Num_ine = Me.Num_ine
            objInadimpEtapaInfo.NumIeg_ine = Me.NumIeg_ine
            objInadimpEtapaInfo.DataInicio_ine = Me.DataInicio_ine
            ' Nullable columns are copied only when they hold a value, so a NULL stays unset in
            ' the info object and AddNew(info) will write it back as NULL.
            If Not Me.IsColumnNull(_InadimpEtapa.ColumnNames.DataFim_ine) Then
                objInadimpEtapaInfo.DataFim_ine = Me.DataFim_ine
            End If
            objInadimpEtapaInfo.AtInat_ine = Me.AtInat_ine
            objInadimpEtapaInfo.UsrCad_ine = Me.UsrCad_ine
            objInadimpEtapaInfo.UsrResp_ine = Me.UsrResp_ine
            If Not Me.IsColumnNull(_InadimpEtapa.ColumnNames.UsrFinalizou_ine) Then
                objInadimpEtapaInfo.UsrFinalizou_ine = Me.UsrFinalizou_ine
            End If
            objInadimpEtapaInfo.Descr_ine = Me.Descr_ine
            objInadimpEtapaInfo.Pendente_ine = Me.Pendente_ine

        End If

        Return objInadimpEtapaInfo
    End Function

#End Region

End Class
