' Maps the RequisicaoEstoqueMob table, named through QuerySource, onto an ADO-backed entity. Typed
' and string properties read and write the current row through the SqlClientEntity base, and
' nested classes build that table's parameters and its where, aggregate and join conditions.
' Loading goes through LoadAll or LoadByPrimaryKey, which both hand SQL text to the base
' LoadFromSql. Writing goes through AddNew, Insert, Alter and Delete: each validates a
' RequisicaoEstoqueMobInfo, then calls the base, which takes the insert, update and delete
' commands from the overrides here. The Where, Aggregate and Joins helpers are created once per
' entity on first read, and GetInfoData copies the current row back into an Info object.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' Abstract entity over thirteen columns, the ones listed in ColumnNames. EmpresaReqEst_rest,
''' NumReqEst_rest and ObraReqEst_rest form the key returned by GetPrimaryKeyFields, and
''' NumReqEst_rest is the identity column that the insert command reads back instead of sending.
''' </summary>
Public MustInherit Class _RequisicaoEstoqueMob
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource is the table name used by every piece of SQL text built here: the SELECTs in
        ' the load methods, the INSERT and DELETE commands, and the table under which
        ' TearOffWhereParameter registers its conditions. Changing it redirects all of them at
        ' once.
        Me.QuerySource = "RequisicaoEstoqueMob"
    End Sub
    ''' <summary>
    ''' Parameterless override that only forwards to the base, so callers that bypass the Info
    ''' overload get a blank row with no validation and no copying of values.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no filter. Nothing is passed as the parameter collection
    ''' because the text has no placeholders. The Boolean result is whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

	''' <summary>
	''' Loads the row matching the three key columns. Parameter values travel in a ListDictionary
	''' keyed by the Parameter objects from the Parameters class, and a declaration prefix built
	''' from that dictionary is placed in front of the SELECT.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal EmpresaReqEst_rest As Int16, ByVal NumReqEst_rest As Int64, ByVal ObraReqEst_rest As String) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim where As string = ""
			' ListDictionary enumerates in insertion order, so the declaration prefix lists
			' NumReqEst_rest, then EmpresaReqEst_rest, then ObraReqEst_rest. That differs from the
			' Empresa, Num, Obra order returned by GetPrimaryKeyFields.
			parameters.Add(_RequisicaoEstoqueMob.Parameters.NumReqEst_rest, NumReqEst_rest)
			parameters.Add(_RequisicaoEstoqueMob.Parameters.EmpresaReqEst_rest, EmpresaReqEst_rest)
			parameters.Add(_RequisicaoEstoqueMob.Parameters.ObraReqEst_rest, ObraReqEst_rest)

		' Builds the declaration text from the dictionary. It is prepended to the statement, so
		' the SELECT that follows can refer to the declared parameters by name.
		Dim cmdParameters As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

	    ' At this point where is still the empty string, so sql ends in "WHERE " and carries no
	    ' predicate yet. The key predicate from GetWherePrimaryKey is appended only when
	    ' LoadFromSql is called below.
	    dim sql as string = cmdParameters + "SELECT * FROM [" & Me.QuerySource & "] WHERE " + where
		where = Me.GetWherePrimaryKey()

		' Concatenates the declarations, the SELECT and the key predicate into the final text.
		' Only this string, not the earlier sql value, carries the full WHERE condition.
		Return MyBase.LoadFromSql(sql + where, parameters, CommandTypeEnum.adCmdText)

	End Function

    ''' <summary>
    ''' Lazily filled holder for the COM-visible column-name object, so repeated calls to
    ''' ColumnNamesCOM share one instance per entity.
    ''' </summary>
    Private aps As RequisicaoEstoqueMobColumnNames
    Public Function ColumnNamesCOM() As RequisicaoEstoqueMobColumnNames
        ' The first call creates the instance. Later calls return that same object, whose
        ' properties just return constant strings.
        If aps Is Nothing Then aps = New RequisicaoEstoqueMobColumnNames()
        Return aps
    End Function

    ''' <summary>
    ''' Int64 accessor for the identity key. It matches the BigInt parameter. After an insert, its
    ''' value comes from the SCOPE_IDENTITY output of GetInsertCommand, not from the caller.
    ''' </summary>
    Public Overridable Property NumReqEst_rest As System.Int64
        Get
            ' Each typed accessor hands its MyFields slot and the literal column name to GetField.
            ' The base typed getter then reads that field from the current row. The string literal
            ' must match the database column name exactly.
            Return MyBase.GetLong(MyBase.GetField(Me.fields.NumReqEst_rest, "NumReqEst_rest"))
        End Get
        Set
            MyBase.SetLong(MyBase.GetField(Me.fields.NumReqEst_rest, "NumReqEst_rest"), value)
        End Set
    End Property

    ''' <summary>
    ''' Int16 accessor that matches the SmallInt parameter and is part of the three-column key.
    ''' </summary>
    Public Overridable Property EmpresaReqEst_rest As System.Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaReqEst_rest, "EmpresaReqEst_rest"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaReqEst_rest, "EmpresaReqEst_rest"), value)
        End Set
    End Property

    ''' <summary>
    ''' String key column. Its parameter is VarChar of size 5, and ValidaDadosNotNull rejects an
    ''' Info whose value is Nothing.
    ''' </summary>
    Public Overridable Property ObraReqEst_rest As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ObraReqEst_rest, "ObraReqEst_rest"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.ObraReqEst_rest, "ObraReqEst_rest"), value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime column. ValidaDadosNotNull treats the value parsed from the midnight literal as
    ''' missing, so it must be set before Insert, Alter or AddNew.
    ''' </summary>
    Public Overridable Property MesReqEst_rest As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.MesReqEst_rest, "MesReqEst_rest"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.MesReqEst_rest, "MesReqEst_rest"), value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean column bound to a Bit parameter. AddNew copies it from the Info unconditionally,
    ''' without a null check.
    ''' </summary>
    Public Overridable Property EmergencialReqEst_rest As System.Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.EmergencialReqEst_rest, "EmergencialReqEst_rest"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(Me.fields.EmergencialReqEst_rest, "EmergencialReqEst_rest"), value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 column that may be null. AddNew and GetInfoData both check IsColumnNull before copying
    ''' it.
    ''' </summary>
    Public Overridable Property CodRespReqEst_rest As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodRespReqEst_rest, "CodRespReqEst_rest"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodRespReqEst_rest, "CodRespReqEst_rest"), value)
        End Set
    End Property

    ''' <summary>
    ''' Free-text column bound to a Text parameter, and nullable in the same way as
    ''' CodRespReqEst_rest.
    ''' </summary>
    Public Overridable Property ObservacaoReqEst_rest As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ObservacaoReqEst_rest, "ObservacaoReqEst_rest"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.ObservacaoReqEst_rest, "ObservacaoReqEst_rest"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column bound to TinyInt, so it holds 0 to 255. AddNew and GetInfoData copy it without a
    ''' null check.
    ''' </summary>
    Public Overridable Property StatusReqEst_rest As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.StatusReqEst_rest, "StatusReqEst_rest"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.StatusReqEst_rest, "StatusReqEst_rest"), value)
        End Set
    End Property

    ''' <summary>
    ''' String column bound to VarChar of size 8. ValidaDadosNotNull requires it to be non-Nothing.
    ''' </summary>
    Public Overridable Property UsrCadReqEst_rest As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCadReqEst_rest, "UsrCadReqEst_rest"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCadReqEst_rest, "UsrCadReqEst_rest"), value)
        End Set
    End Property

    ''' <summary>
    ''' Second required DateTime. It is validated against the same midnight value as MesReqEst_rest.
    ''' </summary>
    Public Overridable Property DataCadReqEst_rest As System.DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCadReqEst_rest, "DataCadReqEst_rest"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCadReqEst_rest, "DataCadReqEst_rest"), value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable Byte column bound to TinyInt.
    ''' </summary>
    Public Overridable Property Anexos_rest As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_rest, "Anexos_rest"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_rest, "Anexos_rest"), value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable Boolean column bound to Bit.
    ''' </summary>
    Public Overridable Property AprovadaReqEst_rest As System.Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.AprovadaReqEst_rest, "AprovadaReqEst_rest"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(Me.fields.AprovadaReqEst_rest, "AprovadaReqEst_rest"), value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable Int32 column. It is the last of the five columns that AddNew and GetInfoData treat
    ''' as optional.
    ''' </summary>
    Public Overridable Property CodPersonReqEst_rest As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPersonReqEst_rest, "CodPersonReqEst_rest"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodPersonReqEst_rest, "CodPersonReqEst_rest"), value)
        End Set
    End Property

    ''' <summary>
    ''' String view of NumReqEst_rest. Every s_ property follows the same contract: a null column
    ''' reads as String.Empty, and assigning String.Empty writes a database null rather than an
    ''' empty or zero value.
    ''' </summary>
    Public Overridable Property s_NumReqEst_rest As System.String
        Get
            ' The null test uses the column name and comes before any conversion, so the typed
            ' getter is never asked to convert a null value.
            If MyBase.IsColumnNull("NumReqEst_rest") Then
                Return String.Empty
            End If
            ' For a non-null value, the base AsString helper formats the typed value. The text
            ' format is decided there, not here.
            Return MyBase.GetLongAsString(MyBase.GetField(Me.fields.NumReqEst_rest, "NumReqEst_rest"))
        End Get
        Set
            ' Only the exact empty string maps to null. A string of spaces goes to the conversion
            ' helper instead.
            If String.Empty = value Then
                MyBase.SetColumnNull("NumReqEst_rest")
            Else
                ' Assigning through the typed property reuses its GetField path, so the string and
                ' typed views always write the same field. If the text does not parse, whatever
                ' the conversion helper does on failure is what the caller sees.
                NumReqEst_rest = MyBase.SetLongAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same string contract for the Int16 key column. An empty string makes the key column null.
    ''' </summary>
    Public Overridable Property s_EmpresaReqEst_rest As System.String
        Get
            If MyBase.IsColumnNull("EmpresaReqEst_rest") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaReqEst_rest, "EmpresaReqEst_rest"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("EmpresaReqEst_rest")
            Else
                EmpresaReqEst_rest = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For this string column the conversion is string to string, but the empty-to-null rule still
    ''' applies. Assigning "" through this property therefore stores null, never an empty string.
    ''' </summary>
    Public Overridable Property s_ObraReqEst_rest As System.String
        Get
            If MyBase.IsColumnNull("ObraReqEst_rest") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraReqEst_rest, "ObraReqEst_rest"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("ObraReqEst_rest")
            Else
                ObraReqEst_rest = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is converted by SetDateTimeAsString. An empty value gives a null column, which
    ''' ValidaDadosNotNull does not see because it checks the Info object, not this entity.
    ''' </summary>
    Public Overridable Property s_MesReqEst_rest As System.String
        Get
            If MyBase.IsColumnNull("MesReqEst_rest") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.MesReqEst_rest, "MesReqEst_rest"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("MesReqEst_rest")
            Else
                MesReqEst_rest = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean text round-trips through GetBooleanAsString and SetBooleanAsString, so the accepted
    ''' spellings are those of the base helpers.
    ''' </summary>
    Public Overridable Property s_EmergencialReqEst_rest As System.String
        Get
            If MyBase.IsColumnNull("EmergencialReqEst_rest") Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.EmergencialReqEst_rest, "EmergencialReqEst_rest"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("EmergencialReqEst_rest")
            Else
                EmergencialReqEst_rest = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer text for the nullable CodRespReqEst_rest. An empty string is how a caller clears it
    ''' through the string interface.
    ''' </summary>
    Public Overridable Property s_CodRespReqEst_rest As System.String
        Get
            If MyBase.IsColumnNull("CodRespReqEst_rest") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodRespReqEst_rest, "CodRespReqEst_rest"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("CodRespReqEst_rest")
            Else
                CodRespReqEst_rest = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-to-null rule for the free-text column, so a blank observation stored through this
    ''' property is a database null.
    ''' </summary>
    Public Overridable Property s_ObservacaoReqEst_rest As System.String
        Get
            If MyBase.IsColumnNull("ObservacaoReqEst_rest") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObservacaoReqEst_rest, "ObservacaoReqEst_rest"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("ObservacaoReqEst_rest")
            Else
                ObservacaoReqEst_rest = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte text. Values outside 0 to 255 fail in the conversion helper or in SetByte, not here.
    ''' </summary>
    Public Overridable Property s_StatusReqEst_rest As System.String
        Get
            If MyBase.IsColumnNull("StatusReqEst_rest") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.StatusReqEst_rest, "StatusReqEst_rest"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("StatusReqEst_rest")
            Else
                StatusReqEst_rest = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empty text gives null even though validation requires UsrCadReqEst_rest on the Info path.
    ''' The two checks run on different objects.
    ''' </summary>
    Public Overridable Property s_UsrCadReqEst_rest As System.String
        Get
            If MyBase.IsColumnNull("UsrCadReqEst_rest") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCadReqEst_rest, "UsrCadReqEst_rest"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("UsrCadReqEst_rest")
            Else
                UsrCadReqEst_rest = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text for the second required DateTime column.
    ''' </summary>
    Public Overridable Property s_DataCadReqEst_rest As System.String
        Get
            If MyBase.IsColumnNull("DataCadReqEst_rest") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCadReqEst_rest, "DataCadReqEst_rest"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("DataCadReqEst_rest")
            Else
                DataCadReqEst_rest = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of the nullable Byte column.
    ''' </summary>
    Public Overridable Property s_Anexos_rest As System.String
        Get
            If MyBase.IsColumnNull("Anexos_rest") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_rest, "Anexos_rest"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("Anexos_rest")
            Else
                Anexos_rest = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of the nullable Boolean column.
    ''' </summary>
    Public Overridable Property s_AprovadaReqEst_rest As System.String
        Get
            If MyBase.IsColumnNull("AprovadaReqEst_rest") Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.AprovadaReqEst_rest, "AprovadaReqEst_rest"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("AprovadaReqEst_rest")
            Else
                AprovadaReqEst_rest = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of the nullable Int32 column. It follows the same null and empty rules as the
    ''' other twelve s_ properties.
    ''' </summary>
    Public Overridable Property s_CodPersonReqEst_rest As System.String
        Get
            If MyBase.IsColumnNull("CodPersonReqEst_rest") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPersonReqEst_rest, "CodPersonReqEst_rest"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull("CodPersonReqEst_rest")
            Else
                CodPersonReqEst_rest = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Factory properties for ADO parameters, one per column. Each read calls CriaADODBAParameter
    ''' again with the "@"-prefixed name, the SQL type and a size. The size is 0 for fixed-width
    ''' types and the declared length for character and text columns.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class Parameters

        Public Shared ReadOnly Property NumReqEst_rest As Parameter
            Get
                ' The insert loop compares against this parameter's Name and then strips the "@",
                ' so the name must stay "@" followed by the exact column name.
                Return UAUADODBUtil.CriaADODBAParameter("@NumReqEst_rest", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaReqEst_rest As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaReqEst_rest", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObraReqEst_rest As Parameter
            Get
                ' Size 5 is the declared length passed for the key string column. Values are sized
                ' by the parameter, not checked by this class.
                Return UAUADODBUtil.CriaADODBAParameter("@ObraReqEst_rest", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property MesReqEst_rest As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MesReqEst_rest", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmergencialReqEst_rest As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmergencialReqEst_rest", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodRespReqEst_rest As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodRespReqEst_rest", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObservacaoReqEst_rest As Parameter
            Get
                ' Text parameter whose size is 2147483647, the Int32 maximum, so the observation
                ' column has no practical length limit at the parameter level.
                Return UAUADODBUtil.CriaADODBAParameter("@ObservacaoReqEst_rest", SqlDbType.Text, 2147483647)
            End Get
        End Property

        Public Shared ReadOnly Property StatusReqEst_rest As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@StatusReqEst_rest", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCadReqEst_rest As Parameter
            Get
                ' VarChar of size 8 for UsrCadReqEst_rest.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCadReqEst_rest", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCadReqEst_rest As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCadReqEst_rest", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_rest As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_rest", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AprovadaReqEst_rest As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AprovadaReqEst_rest", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPersonReqEst_rest As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPersonReqEst_rest", SqlDbType.Int, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM-exposed column-name object reached through ColumnNamesCOM. Each property returns the
    ''' same literal as the matching ColumnNames constant, because COM clients cannot read .NET
    ''' constants.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class RequisicaoEstoqueMobColumnNames

        Public ReadOnly Property NumReqEst_rest As String
            Get
                Return "NumReqEst_rest"
            End Get
        End Property

        Public ReadOnly Property EmpresaReqEst_rest As String
            Get
                Return "EmpresaReqEst_rest"
            End Get
        End Property

        Public ReadOnly Property ObraReqEst_rest As String
            Get
                Return "ObraReqEst_rest"
            End Get
        End Property

        Public ReadOnly Property MesReqEst_rest As String
            Get
                Return "MesReqEst_rest"
            End Get
        End Property

        Public ReadOnly Property EmergencialReqEst_rest As String
            Get
                Return "EmergencialReqEst_rest"
            End Get
        End Property

        Public ReadOnly Property CodRespReqEst_rest As String
            Get
                Return "CodRespReqEst_rest"
            End Get
        End Property

        Public ReadOnly Property ObservacaoReqEst_rest As String
            Get
                Return "ObservacaoReqEst_rest"
            End Get
        End Property

        Public ReadOnly Property StatusReqEst_rest As String
            Get
                Return "StatusReqEst_rest"
            End Get
        End Property

        Public ReadOnly Property UsrCadReqEst_rest As String
            Get
                Return "UsrCadReqEst_rest"
            End Get
        End Property

        Public ReadOnly Property DataCadReqEst_rest As String
            Get
                Return "DataCadReqEst_rest"
            End Get
        End Property

        Public ReadOnly Property Anexos_rest As String
            Get
                Return "Anexos_rest"
            End Get
        End Property

        Public ReadOnly Property AprovadaReqEst_rest As String
            Get
                Return "AprovadaReqEst_rest"
            End Get
        End Property

        Public ReadOnly Property CodPersonReqEst_rest As String
            Get
                Return "CodPersonReqEst_rest"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Compile-time column names used by the where, aggregate and join builders below. The class is
    ''' hidden from COM; RequisicaoEstoqueMobColumnNames is the COM view.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class ColumnNames
        Public Const NumReqEst_rest As String = "NumReqEst_rest"
        Public Const EmpresaReqEst_rest As String = "EmpresaReqEst_rest"
        Public Const ObraReqEst_rest As String = "ObraReqEst_rest"
        Public Const MesReqEst_rest As String = "MesReqEst_rest"
        Public Const EmergencialReqEst_rest As String = "EmergencialReqEst_rest"
        Public Const CodRespReqEst_rest As String = "CodRespReqEst_rest"
        Public Const ObservacaoReqEst_rest As String = "ObservacaoReqEst_rest"
        Public Const StatusReqEst_rest As String = "StatusReqEst_rest"
        Public Const UsrCadReqEst_rest As String = "UsrCadReqEst_rest"
        Public Const DataCadReqEst_rest As String = "DataCadReqEst_rest"
        Public Const Anexos_rest As String = "Anexos_rest"
        Public Const AprovadaReqEst_rest As String = "AprovadaReqEst_rest"
        Public Const CodPersonReqEst_rest As String = "CodPersonReqEst_rest"
    End Class

    ''' <summary>
    ''' Holds one Field slot per column. The typed properties pass these slots to GetField together
    ''' with the column name on every read and write.
    ''' </summary>
    Private Class MyFields
        Public Property NumReqEst_rest As Field
        Public Property EmpresaReqEst_rest As Field
        Public Property ObraReqEst_rest As Field
        Public Property MesReqEst_rest As Field
        Public Property EmergencialReqEst_rest As Field
        Public Property CodRespReqEst_rest As Field
        Public Property ObservacaoReqEst_rest As Field
        Public Property StatusReqEst_rest As Field
        Public Property UsrCadReqEst_rest As Field
        Public Property DataCadReqEst_rest As Field
        Public Property Anexos_rest As Field
        Public Property AprovadaReqEst_rest As Field
        Public Property CodPersonReqEst_rest As Field
    End Class

    ''' <summary>
    ''' One MyFields instance per entity, shared by all typed properties for the life of the object.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Backing field for the Where property. It stays Nothing until Where is first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Builds equality filters on this table's columns. Reading a column property creates a
    ''' WhereParameter once and registers it with the entity's Query, and later reads return that
    ''' same registered object until WhereClauseReset clears it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity's Query receives every registered parameter, and its QuerySource names the
        ''' table that the parameter is filed under.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first access and kept. The tear-off itself holds no per-column state.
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
        ''' Cached accessor. The first read goes through TearOff, which registers a new parameter
        ''' with Query. Later reads return the cached one, so repeated reads do not add duplicate
        ''' filters.
        ''' </summary>
        Public ReadOnly Property NumReqEst_rest As WhereParameter
            Get
                ' Reading TearOff.NumReqEst_rest directly instead skips this cache and registers
                ' another parameter on every read.
                If _NumReqEst_rest_W Is Nothing Then
                    _NumReqEst_rest_W = TearOff.NumReqEst_rest
                End If
                Return _NumReqEst_rest_W
            End Get
        End Property

        Public ReadOnly Property EmpresaReqEst_rest As WhereParameter
            Get
                If _EmpresaReqEst_rest_W Is Nothing Then
                    _EmpresaReqEst_rest_W = TearOff.EmpresaReqEst_rest
                End If
                Return _EmpresaReqEst_rest_W
            End Get
        End Property

        Public ReadOnly Property ObraReqEst_rest As WhereParameter
            Get
                If _ObraReqEst_rest_W Is Nothing Then
                    _ObraReqEst_rest_W = TearOff.ObraReqEst_rest
                End If
                Return _ObraReqEst_rest_W
            End Get
        End Property

        Public ReadOnly Property MesReqEst_rest As WhereParameter
            Get
                If _MesReqEst_rest_W Is Nothing Then
                    _MesReqEst_rest_W = TearOff.MesReqEst_rest
                End If
                Return _MesReqEst_rest_W
            End Get
        End Property

        Public ReadOnly Property EmergencialReqEst_rest As WhereParameter
            Get
                If _EmergencialReqEst_rest_W Is Nothing Then
                    _EmergencialReqEst_rest_W = TearOff.EmergencialReqEst_rest
                End If
                Return _EmergencialReqEst_rest_W
            End Get
        End Property

        Public ReadOnly Property CodRespReqEst_rest As WhereParameter
            Get
                If _CodRespReqEst_rest_W Is Nothing Then
                    _CodRespReqEst_rest_W = TearOff.CodRespReqEst_rest
                End If
                Return _CodRespReqEst_rest_W
            End Get
        End Property

        Public ReadOnly Property ObservacaoReqEst_rest As WhereParameter
            Get
                If _ObservacaoReqEst_rest_W Is Nothing Then
                    _ObservacaoReqEst_rest_W = TearOff.ObservacaoReqEst_rest
                End If
                Return _ObservacaoReqEst_rest_W
            End Get
        End Property

        Public ReadOnly Property StatusReqEst_rest As WhereParameter
            Get
                If _StatusReqEst_rest_W Is Nothing Then
                    _StatusReqEst_rest_W = TearOff.StatusReqEst_rest
                End If
                Return _StatusReqEst_rest_W
            End Get
        End Property

        Public ReadOnly Property UsrCadReqEst_rest As WhereParameter
            Get
                If _UsrCadReqEst_rest_W Is Nothing Then
                    _UsrCadReqEst_rest_W = TearOff.UsrCadReqEst_rest
                End If
                Return _UsrCadReqEst_rest_W
            End Get
        End Property

        Public ReadOnly Property DataCadReqEst_rest As WhereParameter
            Get
                If _DataCadReqEst_rest_W Is Nothing Then
                    _DataCadReqEst_rest_W = TearOff.DataCadReqEst_rest
                End If
                Return _DataCadReqEst_rest_W
            End Get
        End Property

        Public ReadOnly Property Anexos_rest As WhereParameter
            Get
                If _Anexos_rest_W Is Nothing Then
                    _Anexos_rest_W = TearOff.Anexos_rest
                End If
                Return _Anexos_rest_W
            End Get
        End Property

        Public ReadOnly Property AprovadaReqEst_rest As WhereParameter
            Get
                If _AprovadaReqEst_rest_W Is Nothing Then
                    _AprovadaReqEst_rest_W = TearOff.AprovadaReqEst_rest
                End If
                Return _AprovadaReqEst_rest_W
            End Get
        End Property

        Public ReadOnly Property CodPersonReqEst_rest As WhereParameter
            Get
                If _CodPersonReqEst_rest_W Is Nothing Then
                    _CodPersonReqEst_rest_W = TearOff.CodPersonReqEst_rest
                End If
                Return _CodPersonReqEst_rest_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches for the accessors above. A non-Nothing value means that column's
        ''' parameter is already registered with Query.
        ''' </summary>
        Private _NumReqEst_rest_W As WhereParameter = Nothing
        Private _EmpresaReqEst_rest_W As WhereParameter = Nothing
        Private _ObraReqEst_rest_W As WhereParameter = Nothing
        Private _MesReqEst_rest_W As WhereParameter = Nothing
        Private _EmergencialReqEst_rest_W As WhereParameter = Nothing
        Private _CodRespReqEst_rest_W As WhereParameter = Nothing
        Private _ObservacaoReqEst_rest_W As WhereParameter = Nothing
        Private _StatusReqEst_rest_W As WhereParameter = Nothing
        Private _UsrCadReqEst_rest_W As WhereParameter = Nothing
        Private _DataCadReqEst_rest_W As WhereParameter = Nothing
        Private _Anexos_rest_W As WhereParameter = Nothing
        Private _AprovadaReqEst_rest_W As WhereParameter = Nothing
        Private _CodPersonReqEst_rest_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears all thirteen caches and flushes the where parameters held by Query. Both steps
        ''' are needed: flushing alone would leave the caches pointing at parameters no longer in
        ''' the query, and later reads would not register them again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumReqEst_rest_W = Nothing
            _EmpresaReqEst_rest_W = Nothing
            _ObraReqEst_rest_W = Nothing
            _MesReqEst_rest_W = Nothing
            _EmergencialReqEst_rest_W = Nothing
            _CodRespReqEst_rest_W = Nothing
            _ObservacaoReqEst_rest_W = Nothing
            _StatusReqEst_rest_W = Nothing
            _UsrCadReqEst_rest_W = Nothing
            _DataCadReqEst_rest_W = Nothing
            _Anexos_rest_W = Nothing
            _AprovadaReqEst_rest_W = Nothing
            _CodPersonReqEst_rest_W = Nothing
            ' Runs after the caches are cleared, so the next column read builds and registers a
            ' fresh parameter.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Uncached builder for where parameters. Each property read constructs a new parameter
        ''' with the Equals operand and registers it immediately, which is why WhereClause caches
        ''' what it gets from here.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumReqEst_rest As WhereParameter
                Get
                    ' The column name comes from ColumnNames and the type and size from the
                    ' Parameters factory, so filter values are typed like the insert and update
                    ' parameters.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumReqEst_rest, Parameters.NumReqEst_rest, WhereParameter.Operand.Equals)
                    ' The parameter is registered under QuerySource, which ties the filter to this
                    ' entity's table when Query builds the statement.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaReqEst_rest As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaReqEst_rest, Parameters.EmpresaReqEst_rest, WhereParameter.Operand.Equals)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraReqEst_rest As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraReqEst_rest, Parameters.ObraReqEst_rest, WhereParameter.Operand.Equals)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesReqEst_rest As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MesReqEst_rest, Parameters.MesReqEst_rest, WhereParameter.Operand.Equals)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmergencialReqEst_rest As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmergencialReqEst_rest, Parameters.EmergencialReqEst_rest, WhereParameter.Operand.Equals)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodRespReqEst_rest As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodRespReqEst_rest, Parameters.CodRespReqEst_rest, WhereParameter.Operand.Equals)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObservacaoReqEst_rest As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObservacaoReqEst_rest, Parameters.ObservacaoReqEst_rest, WhereParameter.Operand.Equals)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusReqEst_rest As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusReqEst_rest, Parameters.StatusReqEst_rest, WhereParameter.Operand.Equals)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCadReqEst_rest As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCadReqEst_rest, Parameters.UsrCadReqEst_rest, WhereParameter.Operand.Equals)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCadReqEst_rest As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCadReqEst_rest, Parameters.DataCadReqEst_rest, WhereParameter.Operand.Equals)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_rest As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_rest, Parameters.Anexos_rest, WhereParameter.Operand.Equals)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AprovadaReqEst_rest As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AprovadaReqEst_rest, Parameters.AprovadaReqEst_rest, WhereParameter.Operand.Equals)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPersonReqEst_rest As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPersonReqEst_rest, Parameters.CodPersonReqEst_rest, WhereParameter.Operand.Equals)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Builds aggregate parameters on this table's columns. The lazy, cached pattern is the same as
    ''' in WhereClause, but registration goes to Query's aggregate list, and AggregateClauseReset
    ''' clears that list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once on first access and kept for the life of the clause.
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
        ''' Caches the first parameter obtained from the tear-off, so repeated reads reuse one
        ''' registered aggregate instead of adding a new one each time.
        ''' </summary>
        Public ReadOnly Property NumReqEst_rest As AggregateParameter
            Get
                If _NumReqEst_rest_W Is Nothing Then
                    _NumReqEst_rest_W = TearOff.NumReqEst_rest
                End If
                Return _NumReqEst_rest_W
            End Get
        End Property

        Public ReadOnly Property EmpresaReqEst_rest As AggregateParameter
            Get
                If _EmpresaReqEst_rest_W Is Nothing Then
                    _EmpresaReqEst_rest_W = TearOff.EmpresaReqEst_rest
                End If
                Return _EmpresaReqEst_rest_W
            End Get
        End Property

        Public ReadOnly Property ObraReqEst_rest As AggregateParameter
            Get
                If _ObraReqEst_rest_W Is Nothing Then
                    _ObraReqEst_rest_W = TearOff.ObraReqEst_rest
                End If
                Return _ObraReqEst_rest_W
            End Get
        End Property

        Public ReadOnly Property MesReqEst_rest As AggregateParameter
            Get
                If _MesReqEst_rest_W Is Nothing Then
                    _MesReqEst_rest_W = TearOff.MesReqEst_rest
                End If
                Return _MesReqEst_rest_W
            End Get
        End Property

        Public ReadOnly Property EmergencialReqEst_rest As AggregateParameter
            Get
                If _EmergencialReqEst_rest_W Is Nothing Then
                    _EmergencialReqEst_rest_W = TearOff.EmergencialReqEst_rest
                End If
                Return _EmergencialReqEst_rest_W
            End Get
        End Property

        Public ReadOnly Property CodRespReqEst_rest As AggregateParameter
            Get
                If _CodRespReqEst_rest_W Is Nothing Then
                    _CodRespReqEst_rest_W = TearOff.CodRespReqEst_rest
                End If
                Return _CodRespReqEst_rest_W
            End Get
        End Property

        Public ReadOnly Property ObservacaoReqEst_rest As AggregateParameter
            Get
                If _ObservacaoReqEst_rest_W Is Nothing Then
                    _ObservacaoReqEst_rest_W = TearOff.ObservacaoReqEst_rest
                End If
                Return _ObservacaoReqEst_rest_W
            End Get
        End Property

        Public ReadOnly Property StatusReqEst_rest As AggregateParameter
            Get
                If _StatusReqEst_rest_W Is Nothing Then
                    _StatusReqEst_rest_W = TearOff.StatusReqEst_rest
                End If
                Return _StatusReqEst_rest_W
            End Get
        End Property

        Public ReadOnly Property UsrCadReqEst_rest As AggregateParameter
            Get
                If _UsrCadReqEst_rest_W Is Nothing Then
                    _UsrCadReqEst_rest_W = TearOff.UsrCadReqEst_rest
                End If
                Return _UsrCadReqEst_rest_W
            End Get
        End Property

        Public ReadOnly Property DataCadReqEst_rest As AggregateParameter
            Get
                If _DataCadReqEst_rest_W Is Nothing Then
                    _DataCadReqEst_rest_W = TearOff.DataCadReqEst_rest
                End If
                Return _DataCadReqEst_rest_W
            End Get
        End Property

        Public ReadOnly Property Anexos_rest As AggregateParameter
            Get
                If _Anexos_rest_W Is Nothing Then
                    _Anexos_rest_W = TearOff.Anexos_rest
                End If
                Return _Anexos_rest_W
            End Get
        End Property

        Public ReadOnly Property AprovadaReqEst_rest As AggregateParameter
            Get
                If _AprovadaReqEst_rest_W Is Nothing Then
                    _AprovadaReqEst_rest_W = TearOff.AprovadaReqEst_rest
                End If
                Return _AprovadaReqEst_rest_W
            End Get
        End Property

        Public ReadOnly Property CodPersonReqEst_rest As AggregateParameter
            Get
                If _CodPersonReqEst_rest_W Is Nothing Then
                    _CodPersonReqEst_rest_W = TearOff.CodPersonReqEst_rest
                End If
                Return _CodPersonReqEst_rest_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column aggregate caches. Non-Nothing means the column's aggregate is already in
        ''' Query.
        ''' </summary>
        Private _NumReqEst_rest_W As AggregateParameter = Nothing
        Private _EmpresaReqEst_rest_W As AggregateParameter = Nothing
        Private _ObraReqEst_rest_W As AggregateParameter = Nothing
        Private _MesReqEst_rest_W As AggregateParameter = Nothing
        Private _EmergencialReqEst_rest_W As AggregateParameter = Nothing
        Private _CodRespReqEst_rest_W As AggregateParameter = Nothing
        Private _ObservacaoReqEst_rest_W As AggregateParameter = Nothing
        Private _StatusReqEst_rest_W As AggregateParameter = Nothing
        Private _UsrCadReqEst_rest_W As AggregateParameter = Nothing
        Private _DataCadReqEst_rest_W As AggregateParameter = Nothing
        Private _Anexos_rest_W As AggregateParameter = Nothing
        Private _AprovadaReqEst_rest_W As AggregateParameter = Nothing
        Private _CodPersonReqEst_rest_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears all thirteen aggregate caches, then flushes Query's aggregate parameters. After
        ''' this, the next read of a column registers a new aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _NumReqEst_rest_W = nothing
        _EmpresaReqEst_rest_W = nothing
        _ObraReqEst_rest_W = nothing
        _MesReqEst_rest_W = nothing
        _EmergencialReqEst_rest_W = nothing
        _CodRespReqEst_rest_W = nothing
        _ObservacaoReqEst_rest_W = nothing
        _StatusReqEst_rest_W = nothing
        _UsrCadReqEst_rest_W = nothing
        _DataCadReqEst_rest_W = nothing
        _Anexos_rest_W = nothing
        _AprovadaReqEst_rest_W = nothing
        _CodPersonReqEst_rest_W = nothing
            ' Flushing after clearing keeps the caches and Query in step. Either step on its own
            ' would leave them disagreeing.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Uncached aggregate builder. Every property read creates and registers a new
        ''' AggregateParameter.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property NumReqEst_rest As AggregateParameter
                Get
                    ' Unlike the where builder, no operand is given, and registration below does
                    ' not pass QuerySource.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumReqEst_rest, Parameters.NumReqEst_rest)
                    ' Added to Query at once, before the caller configures the returned parameter,
                    ' so Query sees the same object the caller keeps changing.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaReqEst_rest As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaReqEst_rest, Parameters.EmpresaReqEst_rest)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraReqEst_rest As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraReqEst_rest, Parameters.ObraReqEst_rest)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesReqEst_rest As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesReqEst_rest, Parameters.MesReqEst_rest)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmergencialReqEst_rest As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmergencialReqEst_rest, Parameters.EmergencialReqEst_rest)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodRespReqEst_rest As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodRespReqEst_rest, Parameters.CodRespReqEst_rest)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObservacaoReqEst_rest As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObservacaoReqEst_rest, Parameters.ObservacaoReqEst_rest)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property StatusReqEst_rest As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusReqEst_rest, Parameters.StatusReqEst_rest)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCadReqEst_rest As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCadReqEst_rest, Parameters.UsrCadReqEst_rest)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCadReqEst_rest As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCadReqEst_rest, Parameters.DataCadReqEst_rest)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_rest As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_rest, Parameters.Anexos_rest)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AprovadaReqEst_rest As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AprovadaReqEst_rest, Parameters.AprovadaReqEst_rest)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPersonReqEst_rest As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPersonReqEst_rest, Parameters.CodPersonReqEst_rest)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter and reads or creates join conditions on this table's columns.
    ''' Conditions live in the JoinParameter's JoinConditions dictionary, keyed by column name, so
    ''' they persist even though JoinsProxy hands out a new JoinClause on each lookup.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class JoinClause

        ''' <summary>
        ''' The clause owns no conditions itself. Everything is stored in the wrapped JoinParameter.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off receives the JoinParameter, not this clause, so it works directly on the
        ''' shared dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property
        ''' <summary>
        ''' Adds a column from the joined table to the result set. The column name is passed through
        ''' as given.
        ''' </summary>
        Public Sub AddResultColumn(byval ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        ''' <summary>
        ''' Removes the joined-table result columns added through AddResultColumn. Join conditions
        ''' are not affected.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the condition dictionary and clears every cached condition, so the next column
        ''' read creates a new condition instead of returning one that is no longer stored.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumReqEst_rest_J = Nothing
            _EmpresaReqEst_rest_J = Nothing
            _ObraReqEst_rest_J = Nothing
            _MesReqEst_rest_J = Nothing
            _EmergencialReqEst_rest_J = Nothing
            _CodRespReqEst_rest_J = Nothing
            _ObservacaoReqEst_rest_J = Nothing
            _StatusReqEst_rest_J = Nothing
            _UsrCadReqEst_rest_J = Nothing
            _DataCadReqEst_rest_J = Nothing
            _Anexos_rest_J = Nothing
            _AprovadaReqEst_rest_J = Nothing
            _CodPersonReqEst_rest_J = Nothing
        End Sub

        ''' <summary>
        ''' Gets or creates a condition keyed by column, optionally qualified by another join's
        ''' alias. If the key already exists, the stored condition is returned and the Operand
        ''' argument is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equals) As JoinCondition 
            Dim JoinCond As JoinCondition
            Dim CKey As String
            ' With no FromJoinClause, the key is the bare column name. For "@ObraReqEst_rest" that
            ' gives "ObraReqEst_rest", the same key the tear-off properties use, so both paths
            ' find the same entry.
            If FromJoinClause Is Nothing Then
                CKey = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a FromJoinClause whose alias is R, "@NumReqEst_rest" gives the key
                ' "[R].[NumReqEst_rest]". Qualified and unqualified conditions on one column
                ' therefore coexist.
                Ckey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]" 
            End If
            ' Duplicate keys never add a second condition. The first condition created for a key
            ' is the one the join uses.
            If _joinparameter.JoinConditions.ContainsKey(CKey) Then 
                JoinCond =   _joinparameter.JoinConditions(Ckey)
            Else
                ' A new condition is created with the given operand and stored in the
                ' JoinParameter under CKey.
                JoinCond = New JoinCondition(CKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(JoinCond)
            End If
            Return JoinCond
        End Function

        ''' <summary>
        ''' Cached per clause instance. Because JoinsProxy returns a new JoinClause each time, this
        ''' cache only spares repeated dictionary lookups within one instance.
        ''' </summary>
        Public ReadOnly Property NumReqEst_rest As JoinCondition
            Get
                If _NumReqEst_rest_J Is Nothing Then
                    _NumReqEst_rest_J = TearOff.NumReqEst_rest
                End If
                Return _NumReqEst_rest_J
            End Get
        End Property

        Public ReadOnly Property EmpresaReqEst_rest As JoinCondition
            Get
                If _EmpresaReqEst_rest_J Is Nothing Then
                    _EmpresaReqEst_rest_J = TearOff.EmpresaReqEst_rest
                End If
                Return _EmpresaReqEst_rest_J
            End Get
        End Property

        Public ReadOnly Property ObraReqEst_rest As JoinCondition
            Get
                If _ObraReqEst_rest_J Is Nothing Then
                    _ObraReqEst_rest_J = TearOff.ObraReqEst_rest
                End If
                Return _ObraReqEst_rest_J
            End Get
        End Property

        Public ReadOnly Property MesReqEst_rest As JoinCondition
            Get
                If _MesReqEst_rest_J Is Nothing Then
                    _MesReqEst_rest_J = TearOff.MesReqEst_rest
                End If
                Return _MesReqEst_rest_J
            End Get
        End Property

        Public ReadOnly Property EmergencialReqEst_rest As JoinCondition
            Get
                If _EmergencialReqEst_rest_J Is Nothing Then
                    _EmergencialReqEst_rest_J = TearOff.EmergencialReqEst_rest
                End If
                Return _EmergencialReqEst_rest_J
            End Get
        End Property

        Public ReadOnly Property CodRespReqEst_rest As JoinCondition
            Get
                If _CodRespReqEst_rest_J Is Nothing Then
                    _CodRespReqEst_rest_J = TearOff.CodRespReqEst_rest
                End If
                Return _CodRespReqEst_rest_J
            End Get
        End Property

        Public ReadOnly Property ObservacaoReqEst_rest As JoinCondition
            Get
                If _ObservacaoReqEst_rest_J Is Nothing Then
                    _ObservacaoReqEst_rest_J = TearOff.ObservacaoReqEst_rest
                End If
                Return _ObservacaoReqEst_rest_J
            End Get
        End Property

        Public ReadOnly Property StatusReqEst_rest As JoinCondition
            Get
                If _StatusReqEst_rest_J Is Nothing Then
                    _StatusReqEst_rest_J = TearOff.StatusReqEst_rest
                End If
                Return _StatusReqEst_rest_J
            End Get
        End Property

        Public ReadOnly Property UsrCadReqEst_rest As JoinCondition
            Get
                If _UsrCadReqEst_rest_J Is Nothing Then
                    _UsrCadReqEst_rest_J = TearOff.UsrCadReqEst_rest
                End If
                Return _UsrCadReqEst_rest_J
            End Get
        End Property

        Public ReadOnly Property DataCadReqEst_rest As JoinCondition
            Get
                If _DataCadReqEst_rest_J Is Nothing Then
                    _DataCadReqEst_rest_J = TearOff.DataCadReqEst_rest
                End If
                Return _DataCadReqEst_rest_J
            End Get
        End Property

        Public ReadOnly Property Anexos_rest As JoinCondition
            Get
                If _Anexos_rest_J Is Nothing Then
                    _Anexos_rest_J = TearOff.Anexos_rest
                End If
                Return _Anexos_rest_J
            End Get
        End Property

        Public ReadOnly Property AprovadaReqEst_rest As JoinCondition
            Get
                If _AprovadaReqEst_rest_J Is Nothing Then
                    _AprovadaReqEst_rest_J = TearOff.AprovadaReqEst_rest
                End If
                Return _AprovadaReqEst_rest_J
            End Get
        End Property

        Public ReadOnly Property CodPersonReqEst_rest As JoinCondition
            Get
                If _CodPersonReqEst_rest_J Is Nothing Then
                    _CodPersonReqEst_rest_J = TearOff.CodPersonReqEst_rest
                End If
                Return _CodPersonReqEst_rest_J
            End Get
        End Property

        ''' <summary>
        ''' Per-column condition caches, cleared by ClearJoinConditions.
        ''' </summary>
        Private _NumReqEst_rest_J As JoinCondition = Nothing
        Private _EmpresaReqEst_rest_J As JoinCondition = Nothing
        Private _ObraReqEst_rest_J As JoinCondition = Nothing
        Private _MesReqEst_rest_J As JoinCondition = Nothing
        Private _EmergencialReqEst_rest_J As JoinCondition = Nothing
        Private _CodRespReqEst_rest_J As JoinCondition = Nothing
        Private _ObservacaoReqEst_rest_J As JoinCondition = Nothing
        Private _StatusReqEst_rest_J As JoinCondition = Nothing
        Private _UsrCadReqEst_rest_J As JoinCondition = Nothing
        Private _DataCadReqEst_rest_J As JoinCondition = Nothing
        Private _Anexos_rest_J As JoinCondition = Nothing
        Private _AprovadaReqEst_rest_J As JoinCondition = Nothing
        Private _CodPersonReqEst_rest_J As JoinCondition = Nothing

        ''' <summary>
        ''' Looks up or adds conditions in the JoinParameter by plain column name, using the Equals
        ''' operand and the table name "RequisicaoEstoqueMob".
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

        Public ReadOnly Property NumReqEst_rest As JoinCondition
            Get
                Dim where As JoinCondition
                ' The lookup by bare column name makes this idempotent: the second read returns
                ' the stored condition instead of adding one.
                If Me._clause.JoinConditions.ContainsKey("NumReqEst_rest") Then
                    where = Me._clause.JoinConditions("NumReqEst_rest")
                Else
                    ' Unlike AddJoinCondition, this passes the table name as the last argument.
                    ' AddJoinCondition passes Nothing there.
                    where = New JoinCondition(ColumnNames.NumReqEst_rest, Parameters.NumReqEst_rest, "", WhereParameter.Operand.Equals, false, Nothing, "RequisicaoEstoqueMob")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property EmpresaReqEst_rest As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("EmpresaReqEst_rest") Then
                    where = Me._clause.JoinConditions("EmpresaReqEst_rest")
                Else
                    where = New JoinCondition(ColumnNames.EmpresaReqEst_rest, Parameters.EmpresaReqEst_rest, "", WhereParameter.Operand.Equals, false, Nothing, "RequisicaoEstoqueMob")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property ObraReqEst_rest As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("ObraReqEst_rest") Then
                    where = Me._clause.JoinConditions("ObraReqEst_rest")
                Else
                    where = New JoinCondition(ColumnNames.ObraReqEst_rest, Parameters.ObraReqEst_rest, "", WhereParameter.Operand.Equals, false, Nothing, "RequisicaoEstoqueMob")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property MesReqEst_rest As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("MesReqEst_rest") Then
                    where = Me._clause.JoinConditions("MesReqEst_rest")
                Else
                    where = New JoinCondition(ColumnNames.MesReqEst_rest, Parameters.MesReqEst_rest, "", WhereParameter.Operand.Equals, false, Nothing, "RequisicaoEstoqueMob")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property EmergencialReqEst_rest As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("EmergencialReqEst_rest") Then
                    where = Me._clause.JoinConditions("EmergencialReqEst_rest")
                Else
                    where = New JoinCondition(ColumnNames.EmergencialReqEst_rest, Parameters.EmergencialReqEst_rest, "", WhereParameter.Operand.Equals, false, Nothing, "RequisicaoEstoqueMob")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property CodRespReqEst_rest As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("CodRespReqEst_rest") Then
                    where = Me._clause.JoinConditions("CodRespReqEst_rest")
                Else
                    where = New JoinCondition(ColumnNames.CodRespReqEst_rest, Parameters.CodRespReqEst_rest, "", WhereParameter.Operand.Equals, false, Nothing, "RequisicaoEstoqueMob")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property ObservacaoReqEst_rest As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("ObservacaoReqEst_rest") Then
                    where = Me._clause.JoinConditions("ObservacaoReqEst_rest")
                Else
                    where = New JoinCondition(ColumnNames.ObservacaoReqEst_rest, Parameters.ObservacaoReqEst_rest, "", WhereParameter.Operand.Equals, false, Nothing, "RequisicaoEstoqueMob")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property StatusReqEst_rest As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("StatusReqEst_rest") Then
                    where = Me._clause.JoinConditions("StatusReqEst_rest")
                Else
                    where = New JoinCondition(ColumnNames.StatusReqEst_rest, Parameters.StatusReqEst_rest, "", WhereParameter.Operand.Equals, false, Nothing, "RequisicaoEstoqueMob")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCadReqEst_rest As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("UsrCadReqEst_rest") Then
                    where = Me._clause.JoinConditions("UsrCadReqEst_rest")
                Else
                    where = New JoinCondition(ColumnNames.UsrCadReqEst_rest, Parameters.UsrCadReqEst_rest, "", WhereParameter.Operand.Equals, false, Nothing, "RequisicaoEstoqueMob")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property DataCadReqEst_rest As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("DataCadReqEst_rest") Then
                    where = Me._clause.JoinConditions("DataCadReqEst_rest")
                Else
                    where = New JoinCondition(ColumnNames.DataCadReqEst_rest, Parameters.DataCadReqEst_rest, "", WhereParameter.Operand.Equals, false, Nothing, "RequisicaoEstoqueMob")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property Anexos_rest As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("Anexos_rest") Then
                    where = Me._clause.JoinConditions("Anexos_rest")
                Else
                    where = New JoinCondition(ColumnNames.Anexos_rest, Parameters.Anexos_rest, "", WhereParameter.Operand.Equals, false, Nothing, "RequisicaoEstoqueMob")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property AprovadaReqEst_rest As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("AprovadaReqEst_rest") Then
                    where = Me._clause.JoinConditions("AprovadaReqEst_rest")
                Else
                    where = New JoinCondition(ColumnNames.AprovadaReqEst_rest, Parameters.AprovadaReqEst_rest, "", WhereParameter.Operand.Equals, false, Nothing, "RequisicaoEstoqueMob")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property CodPersonReqEst_rest As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey("CodPersonReqEst_rest") Then
                    where = Me._clause.JoinConditions("CodPersonReqEst_rest")
                Else
                    where = New JoinCondition(ColumnNames.CodPersonReqEst_rest, Parameters.CodPersonReqEst_rest, "", WhereParameter.Operand.Equals, false, Nothing, "RequisicaoEstoqueMob")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property


            Private _clause as JoinParameter
        End Class

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class



    ''' <summary>
    ''' Join list that the Joins property hands to Query. The default property looks a join up by
    ''' alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias. Callers must test for that before reading
        ''' condition properties.
        ''' </summary>
        Default Public ReadOnly Property JA(JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on every lookup around the stored JoinParameter.
                    ' Only state kept in that JoinParameter survives from one lookup to the next.
                    Return New JoinClause(Me.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

#Region "Where Clause"
        ''' <summary>
        ''' Created once per entity on first read, so every caller shares one set of cached where
        ''' parameters.
        ''' </summary>
        Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

#End Region

#Region "Aggregate Clause"

    ''' <summary>
    ''' Backing field for Aggregate. It stays Nothing until first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Same one-per-entity lazy pattern as Where, passing Me so registrations reach this entity's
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
#End Region

#Region "SqlClientEntity Methods"

    ''' <summary>
    ''' Builds the INSERT for the current row. All thirteen parameters are appended, NumReqEst_rest
    ''' is kept out of the column list, and NumReqEst_rest is marked as output so the trailing
    ''' SELECT can fill it with the identity the server generated.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		' A new command is built on each call, so no parameter state carries over between inserts.
		Dim cmd As Command = New CommandClass()
		Dim sqlFields As New StringBuilder()
		Dim sqlValues As New StringBuilder()

		' Text command whose ? placeholders are bound by position. The order of cmd.Parameters
		' must therefore match the order of the placeholders.
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Parâmetro Inc ou Auto-Increment, neste caso não é enviado, só recuperado via retorno independente do driver de conexão
		Me.CreateParameters(cmd)

		' Prepare Command Text
		For Each param As Parameter in cmd.Parameters
			' Skips the identity column by name, so the VALUES list gets one placeholder for each
			' of the other twelve columns, in CreateParameters order.
			If param.Name <> Parameters.NumReqEst_rest.Name then
				sqlFields.Append("[")
				sqlFields.Append(param.Name.Replace("@",""))
				sqlFields.Append("],")

				' Each placeholder is followed by a comma. The last comma is cut off when the text
				' is formatted below.
				sqlValues.Append("?,")
			End If
		Next

		' Adiciona parâmetro de retorno do respectivo inc ou Auto-Increment
		Dim paramf As Parameter = New ParameterClass()

		' The last parameter appended by CreateParameters is NumReqEst_rest. Making it output
		' binds it to the final ? in the SELECT after the INSERT.
		cmd.Parameters(Parameters.NumReqEst_rest.Name).Direction = ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) drops the trailing comma from both lists. The result reads
		' INSERT INTO [RequisicaoEstoqueMob] ([EmpresaReqEst_rest],...) VALUES (?,...) SELECT ? =
		' SCOPE_IDENTITY(), where SCOPE_IDENTITY is the identity generated by the INSERT in the
		' same scope.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, sqlFields.ToString(0,sqlFields.Length -1), sqlValues.ToString(0,sqlValues.Length -1), "?"})

		Return cmd

	End Function

	''' <summary>
	''' Update command. It has the same thirteen parameters in CreateParameters order, and its text
	''' comes from the base GetSQLUpdate, which receives those parameters.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        ' The text is built from cmd.Parameters after they are appended, so the parameters must
        ' exist before this call.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Delete command for one row. Only the three key parameters are appended, and the declaration
    ''' prefix built from them comes before the DELETE text.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlWhere As New StringBuilder()
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Appended in Num, Empresa, Obra order, the same order LoadByPrimaryKey declares them.
        cmd.Parameters.Append(Parameters.NumReqEst_rest)
			cmd.Parameters.Append(Parameters.EmpresaReqEst_rest)
			cmd.Parameters.Append(Parameters.ObraReqEst_rest)

        ' The command text starts with the parameter declarations so the predicate from
        ' GetWherePrimaryKey can refer to them.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The key predicate is appended after the declarations. += adds to the text set on the
        ' previous line instead of replacing it.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

    End Function


    ''' <summary>
    ''' Appends every column parameter in a fixed order shared by insert and update. NumReqEst_rest
    ''' is last, and GetInsertCommand relies on that position for its output binding.
    ''' </summary>
    Private Sub CreateParameters(cmd As Command)

        cmd.Parameters.Append(Parameters.EmpresaReqEst_rest)
		cmd.Parameters.Append(Parameters.ObraReqEst_rest)
		cmd.Parameters.Append(Parameters.MesReqEst_rest)
		cmd.Parameters.Append(Parameters.EmergencialReqEst_rest)
		cmd.Parameters.Append(Parameters.CodRespReqEst_rest)
		cmd.Parameters.Append(Parameters.ObservacaoReqEst_rest)
		cmd.Parameters.Append(Parameters.StatusReqEst_rest)
		cmd.Parameters.Append(Parameters.UsrCadReqEst_rest)
		cmd.Parameters.Append(Parameters.DataCadReqEst_rest)
		cmd.Parameters.Append(Parameters.Anexos_rest)
		cmd.Parameters.Append(Parameters.AprovadaReqEst_rest)
		cmd.Parameters.Append(Parameters.CodPersonReqEst_rest)
		' Moving this line would move the identity parameter away from the final ? in the insert
		' text.
		cmd.Parameters.Append(Parameters.NumReqEst_rest)

    End Sub

	''' <summary>
	''' Key columns reported to the base in the order Empresa, Num, Obra.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		
		Return New String(){"EmpresaReqEst_rest", "NumReqEst_rest", "ObraReqEst_rest"}

	End Function

	''' <summary>
	''' Identity column reported to the base. It is the same column GetInsertCommand excludes from
	''' the INSERT list.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		
		Return "NumReqEst_rest"
	End Function

#End Region

#Region "Item"
	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. With Index 3
	''' and 5 rows it makes 3 MoveNext calls and stops on the fourth row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' An index at or past RowCount steps to the last row and leaves the cursor there. With 5
		' rows, Index 7 makes 4 MoveNext calls.
		If Index >= Me.RowCount Then

			Me.Rewind()

			' From 0 to RowCount - 2 is RowCount - 1 steps, which lands on the last row. With
			' RowCount 0 or 1 the loop does not run.
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		
			Return
		End If

		' Zero and negative indexes both leave the cursor on the first row.
		If Index <= 0 Then
			Me.Rewind()
			Return
		End If

		Me.Rewind()

		' 0 To Index - 1 makes exactly Index steps from the first row.
		For i As Integer = 0 To Index - 1
			Me.MoveNext()
		Next

	End Sub
#End Region

    ''' <summary>
    ''' Backing field for Joins. It stays Nothing until first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Creates the proxy once and registers it with Query. Later reads return the same list, so
    ''' joins added through it reach the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                ' SetJoins is called only when the proxy is created, so Query keeps a single join
                ' list for the life of the entity.
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#Region "Implementação"
    'Verifica validação prévia dos dados no objeto RequisicaoEstoqueMobInfo

#Region "Validações"

    ''' <summary>
    ''' Single entry point for Info validation, used by AddNew, Insert and Alter. It delegates to
    ''' ValidaDadosNotNull and rethrows its exception unchanged.
    ''' </summary>
    Private Sub ValidaDados(objRequisicaoEstoqueMobInfo As RequisicaoEstoqueMobInfo)
        Try
            ValidaDadosNotNull(objRequisicaoEstoqueMobInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(EmpresaReqEst_rest As Int16, NumReqEst_rest As Int64, ObraReqEst_rest As String)


    End Sub


    ''' <summary>
    ''' Collects every required field that is missing, then throws once, so the caller learns about
    ''' all problems together, not just the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objRequisicaoEstoqueMobInfo As RequisicaoEstoqueMobInfo)
        Dim msgRetorno As String = ""

        Try

			' ObraReqEst_rest and UsrCadReqEst_rest count as missing only when they are Nothing.
			' An empty string passes this check.
			If objRequisicaoEstoqueMobInfo.ObraReqEst_rest Is Nothing Then
				msgRetorno += "ObraReqEst_rest,"
			End If
			' The DateTime fields are compared with the date CDate parses from the midnight
			' literal. A date still at that value is listed as missing.
			If objRequisicaoEstoqueMobInfo.MesReqEst_rest = CDate("#12:00:00 AM#") Then
				msgRetorno += "MesReqEst_rest,"
			End If
			If objRequisicaoEstoqueMobInfo.UsrCadReqEst_rest Is Nothing Then
				msgRetorno += "UsrCadReqEst_rest,"
			End If
			If objRequisicaoEstoqueMobInfo.DataCadReqEst_rest = CDate("#12:00:00 AM#") Then
				msgRetorno += "DataCadReqEst_rest,"
			End If

            ' The names are joined with trailing commas. If ObraReqEst_rest and DataCadReqEst_rest
            ' are both missing, the list is "ObraReqEst_rest,DataCadReqEst_rest,".
            If msgRetorno <> "" Then
                ' ExceptionValoresInvalidos receives an empty string as its first argument and the
                ' comma list of missing names as its second.
                Throw New ExceptionValoresInvalidos("", msgRetorno)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Comandos"
    'Realiza a inclusão de registros no banco de dados.
    Public Overloads Sub AddNew(objRequisicaoEstoqueMobInfo As RequisicaoEstoqueMobInfo)

        ' Validation runs before any row is touched, so an invalid Info leaves the cursor and rows
        ' as they were.
        Try

            ValidaDados(objRequisicaoEstoqueMobInfo)
			' With rows already loaded, the key is searched first. A match is updated in place,
			' and a new row is added only when the search ends at EOF.
			if Not Me.RowCount = 0 then
				' FindByPrimaryKey receives the whole Info object, and only its key values matter
				' for the search.
				MyBase.FindByPrimaryKey(objRequisicaoEstoqueMobInfo)
				if MyBase.DefaultView.EOF then
					MyBase.AddNew()
				end if

			else
				' With no rows loaded, no search is made and a new row is always added.
				MyBase.AddNew()
			end if

			' NumReqEst_rest is not copied. On a new row it stays unset for the identity, and on a
			' matched row it keeps the value it was found with.
			Me.EmpresaReqEst_rest = objRequisicaoEstoqueMobInfo.EmpresaReqEst_rest
			Me.ObraReqEst_rest = objRequisicaoEstoqueMobInfo.ObraReqEst_rest
			Me.MesReqEst_rest = objRequisicaoEstoqueMobInfo.MesReqEst_rest
			Me.EmergencialReqEst_rest = objRequisicaoEstoqueMobInfo.EmergencialReqEst_rest
			' Five columns are optional: CodResp, Observacao, Anexos, Aprovada and CodPerson. A
			' null on the Info becomes a null on the row rather than the property's default value.
			If objRequisicaoEstoqueMobInfo.IsColumnNull(objRequisicaoEstoqueMobInfo.ColumnNames().CodRespReqEst_rest) Then
				Me.SetColumnNull(objRequisicaoEstoqueMobInfo.ColumnNames().CodRespReqEst_rest)
			Else
				Me.CodRespReqEst_rest = objRequisicaoEstoqueMobInfo.CodRespReqEst_rest
			End If
			If objRequisicaoEstoqueMobInfo.IsColumnNull(objRequisicaoEstoqueMobInfo.ColumnNames().ObservacaoReqEst_rest) Then
				Me.SetColumnNull(objRequisicaoEstoqueMobInfo.ColumnNames().ObservacaoReqEst_rest)
			Else
				Me.ObservacaoReqEst_rest = objRequisicaoEstoqueMobInfo.ObservacaoReqEst_rest
			End If
			Me.StatusReqEst_rest = objRequisicaoEstoqueMobInfo.StatusReqEst_rest
			Me.UsrCadReqEst_rest = objRequisicaoEstoqueMobInfo.UsrCadReqEst_rest
			Me.DataCadReqEst_rest = objRequisicaoEstoqueMobInfo.DataCadReqEst_rest
			If objRequisicaoEstoqueMobInfo.IsColumnNull(objRequisicaoEstoqueMobInfo.ColumnNames().Anexos_rest) Then
				Me.SetColumnNull(objRequisicaoEstoqueMobInfo.ColumnNames().Anexos_rest)
			Else
				Me.Anexos_rest = objRequisicaoEstoqueMobInfo.Anexos_rest
			End If
			If objRequisicaoEstoqueMobInfo.IsColumnNull(objRequisicaoEstoqueMobInfo.ColumnNames().AprovadaReqEst_rest) Then
				Me.SetColumnNull(objRequisicaoEstoqueMobInfo.ColumnNames().AprovadaReqEst_rest)
			Else
				Me.AprovadaReqEst_rest = objRequisicaoEstoqueMobInfo.AprovadaReqEst_rest
			End If
			If objRequisicaoEstoqueMobInfo.IsColumnNull(objRequisicaoEstoqueMobInfo.ColumnNames().CodPersonReqEst_rest) Then
				Me.SetColumnNull(objRequisicaoEstoqueMobInfo.ColumnNames().CodPersonReqEst_rest)
			Else
				Me.CodPersonReqEst_rest = objRequisicaoEstoqueMobInfo.CodPersonReqEst_rest
			End If


        Catch ex As Exception
            Throw
        End Try

    End Sub
	''' <summary>
	''' Validates, hands the Info to the base insert, and returns the identity read from the Info
	''' afterwards. The key is read back from objRequisicaoEstoqueMobInfo, not from this entity's
	''' row.
	''' </summary>
	public Function Insert(objRequisicaoEstoqueMobInfo as _
	RequisicaoEstoqueMobInfo) As Int32

			Try

				ValidaDados(objRequisicaoEstoqueMobInfo)
				' The base runs the command from GetInsertCommand, whose output parameter is where
				' the identity value comes from.
				MyBase.Insert(objRequisicaoEstoqueMobInfo)
				' CInt narrows the Int64 key. A key above Int32.MaxValue raises OverflowException
				' here, after the row has been inserted.
				Return CInt(objRequisicaoEstoqueMobInfo.NumReqEst_rest)
			Catch ex As Exception
				Throw
			End Try
	End Function


    'Realiza a alteração de registros no banco de dados.
    Public Sub Alter(objRequisicaoEstoqueMobInfo As RequisicaoEstoqueMobInfo)

        ' Validation failures stop the update before the base Alter runs.
        Try

            ValidaDados(objRequisicaoEstoqueMobInfo)
            ' The base update uses the command built by GetUpdateCommand, with every column
            ' parameter.
            MyBase.Alter(objRequisicaoEstoqueMobInfo)


        Catch ex As Exception
            Throw
        End Try

    End Sub

    'Deleta o registro RequisicaoEstoqueMob pela chave primária
    Public Sub Delete(EmpresaReqEst_rest as Int16, NumReqEst_rest as Int64, ObraReqEst_rest as String)
					
		' Builds an Info holding only the three key values and passes it to the Info overload of
		' Delete. No other column is needed.
		Try
			ValidaDELETE(EmpresaReqEst_rest, NumReqEst_rest, ObraReqEst_rest)
			' Constroi o objeto com PK 
			Dim objtothis As New RequisicaoEstoqueMobInfo()
			objtothis.NumReqEst_rest = NumReqEst_rest
			objtothis.EmpresaReqEst_rest = EmpresaReqEst_rest
			objtothis.ObraReqEst_rest = ObraReqEst_rest

			' The Info overload deletes in the database and then removes the matching loaded row,
			' if any.
			Delete(objtothis)

		Catch ex As Exception
			Throw
		End Try
		
	End Sub

    'Deleta registro RequisicaoEstoqueMob no banco de dados.
    Public Sub Delete(objRequisicaoEstoqueMobInfo As RequisicaoEstoqueMobInfo)

        Dim objRequisicaoEstoqueMob As New RequisicaoEstoqueMob()

        Try
			' Key values are passed on exactly as they are held in the Info.
			ValidaDELETE(objRequisicaoEstoqueMobInfo.EmpresaReqEst_rest, objRequisicaoEstoqueMobInfo.NumReqEst_rest, objRequisicaoEstoqueMobInfo.ObraReqEst_rest)
			' The database delete runs first. The in-memory steps below only run if it does not
			' throw.
			MyBase.Delete(objRequisicaoEstoqueMobInfo)

			' With no rows loaded there is nothing local to remove, so the position and filter
			' steps are skipped.
			If MyBase.RowCount <> 0  Then
				' Saves the cursor and filter, because the search below moves the cursor and
				' RestaurarPosicaoFiltro has to put it back.
				Me.ArmazenarPosicaoEFiltro()

				Dim iPkainfo As New RequisicaoEstoqueMobInfo()

				iPkainfo.NumReqEst_rest = objRequisicaoEstoqueMobInfo.NumReqEst_rest
				iPkainfo.EmpresaReqEst_rest = objRequisicaoEstoqueMobInfo.EmpresaReqEst_rest
				iPkainfo.ObraReqEst_rest = objRequisicaoEstoqueMobInfo.ObraReqEst_rest

				' Searches by a new key-only Info, so values in the caller's object other than the
				' key do not affect the search.
				MyBase.FindByPrimaryKey(iPkainfo)

				If Me.DefaultView.EOF = False  Then
					' Removes only the current row, which is the one the search found.
					' AcceptChanges on the current row then keeps that removal from being sent to
					' the database as a second delete.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				' Restores the saved position and filter whether or not a matching row was found.
				Me.RestaurarPosicaoFiltro()
			End If

        Catch ex As Exception
            Throw
        End Try
        
    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info. Required columns are copied directly, and the five
    ''' nullable columns are copied only when not null.
    ''' </summary>
    Public Function GetInfoData() As RequisicaoEstoqueMobInfo

        Dim iRequisicaoEstoqueMobInfo As New RequisicaoEstoqueMobInfo()

        'O result set não deve estar no fim nem no início
        With Me
            ' The copy is skipped when the view is at EOF or at BOF, that is, when there is no
            ' current row.
            If Not .DefaultView.EOF AndAlso Not .DefaultView.bof Then


                iRequisicaoEstoqueMobInfo.NumReqEst_rest = Me.NumReqEst_rest
				iRequisicaoEstoqueMobInfo.EmpresaReqEst_rest = Me.EmpresaReqEst_rest
				iRequisicaoEstoqueMobInfo.ObraReqEst_rest = Me.ObraReqEst_rest
				iRequisicaoEstoqueMobInfo.MesReqEst_rest = Me.MesReqEst_rest
				iRequisicaoEstoqueMobInfo.EmergencialReqEst_rest = Me.EmergencialReqEst_rest
				' A null column is skipped, so the Info field keeps its default instead of holding
				' a converted null.
				If Not .IsColumnNull("CodRespReqEst_rest") Then
					iRequisicaoEstoqueMobInfo.CodRespReqEst_rest = Me.CodRespReqEst_rest
				End If
				If Not .IsColumnNull("ObservacaoReqEst_rest") Then
					iRequisicaoEstoqueMobInfo.ObservacaoReqEst_rest = Me.ObservacaoReqEst_rest
				End If
				iRequisicaoEstoqueMobInfo.StatusReqEst_rest = Me.StatusReqEst_rest
				iRequisicaoEstoqueMobInfo.UsrCadReqEst_rest = Me.UsrCadReqEst_rest
				iRequisicaoEstoqueMobInfo.DataCadReqEst_rest = Me.DataCadReqEst_rest
				If Not .IsColumnNull("Anexos_rest") Then
					iRequisicaoEstoqueMobInfo.Anexos_rest = Me.Anexos_rest
				End If
				If Not .IsColumnNull("AprovadaReqEst_rest") Then
					iRequisicaoEstoqueMobInfo.AprovadaReqEst_rest = Me.AprovadaReqEst_rest
				End If
				If Not .IsColumnNull("CodPersonReqEst_rest") Then
					iRequisicaoEstoqueMobInfo.CodPersonReqEst_rest = Me.CodPersonReqEst_rest
				End If


            End If
        End With

        ' When there is no current row, the Info comes back with every field at its default rather
        ' than as Nothing.
        Return iRequisicaoEstoqueMobInfo

    End Function

#End Region

#End Region

End Class
