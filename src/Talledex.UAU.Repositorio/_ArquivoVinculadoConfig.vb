' Maps the ArquivoVinculadoConfig source onto SqlClientEntity. It loads rows with SELECT text and
' builds the insert, update and delete commands that the base class runs. Each of the seven
' columns is exposed twice: as a typed property, and as a string property in which an empty string
' stands for database null. A single ordered parameter set, built by CreateParameters with Num_avc
' appended last, feeds both the insert and the update, and the insert returns the new identity
' through that last parameter. Where, Aggregate and Joins are created lazily for each entity, and
' reading their column properties registers parameters on the shared Query object. The Info-based
' methods check the three string columns for Nothing before passing work to the base class.
Imports Talledex.UAU.DAL

Imports Talledex
Imports Talledex.UAU
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text


''' <summary>
''' Declared MustInherit, so it is used through a derived class. Every column accessor is
''' Overridable, so a subclass can change how a value is read or written without touching the SQL
''' builders.
''' </summary>
Public MustInherit Class _ArquivoVinculadoConfig
	Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource is the single source name used by LoadAll, LoadByPrimaryKey, the insert and
    ''' delete builders and the where registrations. A derived constructor that changes it redirects
    ''' all of them at once.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ArquivoVinculadoConfig"
    End Sub

	''' <summary>
	''' Adds a blank row through the base class. The Info overload further down calls MyBase.AddNew
	''' directly, after its own key lookup, instead of going through this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

        ' Select

	Public Function LoadAll() As Boolean

		' Nothing is passed as the parameter list because the statement below contains no
		' placeholders.
		Dim listaParametros As ListDictionary = Nothing
		' With the name set in the constructor, this runs "SELECT * FROM ArquivoVinculadoConfig".
		' Unlike the other builders, it does not wrap the name in brackets.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

    ''' <summary>
    ''' Loads the rows whose key matches Num_avc. The statement is assembled from three parts: the
    ''' text CriaDeclaracaoParametros produces from the parameter list, the SELECT with "WHERE ",
    ''' and the key condition from GetWherePrimaryKey. LoadFromSql then runs it with the same list,
    ''' so the value reaches the query through the parameter rather than the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_avc As Int32) As Boolean

        Dim listaParametros As ListDictionary = New ListDictionary()

        Dim sqlPrimaryKey As String = ""


        ' The dictionary key is the parameter object built by the Num_avc property, and its value
        ' is the key to search for. This same list is passed both to CriaDeclaracaoParametros and
        ' to LoadFromSql.
        listaParametros.Add(_ArquivoVinculadoConfig.Parameters.Num_avc, Num_avc)

        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

        ' sqlPrimaryKey is still empty when this line runs, so strSql ends in "WHERE ". The key
        ' condition is joined on only inside the LoadFromSql call below.
        strSql = strSql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlPrimaryKey
        ' GetWherePrimaryKey comes from the base class. GetPrimaryKeyFields, overridden below, is
        ' what names Num_avc as the single key column.
        sqlPrimaryKey = GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strSql + sqlPrimaryKey, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' A Static local in an instance method lives once per entity instance. Each entity therefore
    ''' builds its own ArquivoVinculadoConfigColumnNames on the first call and returns that same
    ''' object on later calls.
    ''' </summary>
    Public Function ColumnNamesCOM() As ArquivoVinculadoConfigColumnNames
        Static objColumnNames As ArquivoVinculadoConfigColumnNames

        If objColumnNames Is Nothing Then
            objColumnNames = New ArquivoVinculadoConfigColumnNames()
        End If

        Return objColumnNames
    End Function

    ''' <summary>
    ''' Each read of a property in this class calls CriaADODBAParameter again and caches nothing.
    ''' Code that must change a parameter already appended to a command fetches it from the
    ''' command's collection by name, as GetInsertCommand does.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters 

		''' <summary>
		''' The three Int columns pass size 0. The VarChar columns carry their length: 254 for the
		''' two Chave columns and 100 for Identificador_avc.
		''' </summary>
		Public Shared ReadOnly Property Num_avc As UAUADODB.Parameter
			Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_avc", SqlDbType.Int, 0)

			End Get
		End Property

		Public Shared ReadOnly Property ChavePasta_avc As UAUADODB.Parameter
			Get
                Return UAUADODBUtil.CriaADODBAParameter("@ChavePasta_avc", SqlDbType.VarChar, 254)

			End Get
		End Property

		Public Shared ReadOnly Property ChaveArquivo_avc As UAUADODB.Parameter
			Get
                Return UAUADODBUtil.CriaADODBAParameter("@ChaveArquivo_avc", SqlDbType.VarChar, 254)

			End Get
		End Property

		Public Shared ReadOnly Property NumAcg_avc As UAUADODB.Parameter
			Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumAcg_avc", SqlDbType.Int, 0)

			End Get
        End Property

        Public Shared ReadOnly Property Identificador_avc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Identificador_avc", SqlDbType.VarChar, 100)

            End Get
        End Property

        Public Shared ReadOnly Property OpcaoPasta_avc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OpcaoPasta_avc", SqlDbType.Int, 0)

            End Get
        End Property

        Public Shared ReadOnly Property OpcaoArquivo_avc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@OpcaoArquivo_avc", SqlDbType.Int, 0)

            End Get
        End Property
    End Class

    ''' <summary>
    ''' Appends all seven parameters to cmd in a fixed order, with Num_avc last. Both the insert and
    ''' the update start from this collection, so the order here is the order their placeholders
    ''' must follow.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(_ArquivoVinculadoConfig.Parameters.ChavePasta_avc)
        cmd.Parameters.Append(_ArquivoVinculadoConfig.Parameters.ChaveArquivo_avc)
        cmd.Parameters.Append(_ArquivoVinculadoConfig.Parameters.NumAcg_avc)
        cmd.Parameters.Append(_ArquivoVinculadoConfig.Parameters.Identificador_avc)
        cmd.Parameters.Append(_ArquivoVinculadoConfig.Parameters.OpcaoPasta_avc)
        cmd.Parameters.Append(_ArquivoVinculadoConfig.Parameters.OpcaoArquivo_avc)
        ' Num_avc goes last because the insert text puts its identity placeholder after the six
        ' value placeholders. The "?" markers have no names and are matched to parameters by
        ' position. Moving this line would bind the identity to the wrong placeholder.
        cmd.Parameters.Append(_ArquivoVinculadoConfig.Parameters.Num_avc)
	End Sub

    ''' <summary>
    ''' Builds an INSERT for the six non-key columns, followed by a SELECT that writes
    ''' SCOPE_IDENTITY() into the Num_avc parameter. The value the database generates for the
    ''' identity column therefore comes back through that output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        Dim strNomeCampos As StringBuilder = New StringBuilder()
        Dim strParameters As StringBuilder = New StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)


        ' Walks the parameters in append order, so the column list and the "?" list come out in
        ' the same sequence as the bound values.
        For Each oParameter As UAUADODB.Parameter In cmd.Parameters
            ' Compares by Name because each read of Parameters.Num_avc yields a fresh parameter,
            ' so the objects themselves would not match. The identity column is left out of the
            ' column list because the database assigns it.
            If oParameter.Name <> _ArquivoVinculadoConfig.Parameters.Num_avc.Name Then
                strNomeCampos.Append("[")
                ' Strips the "@" prefix to turn a parameter name into a column name: "@NumAcg_avc"
                ' becomes "[NumAcg_avc]".
                strNomeCampos.Append(oParameter.Name.Replace("@", ""))
                strNomeCampos.Append("],")
                strParameters.Append("?,")
            End If
        Next
        Dim identityParameter As New UAUADODB.Parameter()
        ' The parameter is looked up by name in cmd's own collection so that the instance already
        ' appended is the one switched to output. Setting it on a fresh object from Parameters
        ' would have no effect on this command.
        cmd.Parameters(_ArquivoVinculadoConfig.Parameters.Num_avc.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' With six columns this yields "INSERT INTO [ArquivoVinculadoConfig]
        ' ([ChavePasta_avc],...,[OpcaoArquivo_avc]) VALUES (?,?,?,?,?,?)  SELECT ? =
        ' SCOPE_IDENTITY()". The ToString(0, Length - 1) calls drop the trailing comma. They rely
        ' on at least one non-key parameter having been appended; with none, the length would be
        ' -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, strNomeCampos.ToString(0, strNomeCampos.Length - 1), strParameters.ToString(0, strParameters.Length - 1), "?")

        Return cmd


    End Function

    ''' <summary>
    ''' Uses the same seven-parameter collection as the insert, with Num_avc last and left as an
    ''' input.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        ' The SQL text comes from GetSQLUpdate in the base class, which reads the parameter
        ' collection built just above. Adding or reordering parameters in CreateParameters
        ' therefore changes this statement as well.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

	''' <summary>
	''' Builds a parameterised DELETE that targets a single row by its key.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strNomeCampos As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the key parameter is appended, since the WHERE clause is the only part of a DELETE
        ' that needs a value.
        cmd.Parameters.Append(_ArquivoVinculadoConfig.Parameters.Num_avc)

		' The command text starts with whatever CriaDeclaracaoParametros produces for the single
		' Num_avc parameter. The DELETE is then appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Names Num_avc as the only key column. GetWherePrimaryKey, used by LoadByPrimaryKey and
    ''' GetDeleteCommand, draws on this from the base class.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {_ArquivoVinculadoConfig.ColumnNames.Num_avc}
    End Function

    ''' <summary>
    ''' Names Num_avc as the identity column. This is the same column the insert leaves out of its
    ''' column list and fills through the output parameter.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return _ArquivoVinculadoConfig.ColumnNames.Num_avc
    End Function

    ''' <summary>
    ''' Positions the cursor by walking from the first row, so the cost grows with Index. Index 0 or
    ''' below stays on the first row. Index 3 takes three MoveNext calls and lands on the fourth
    ''' row. Index at or above RowCount takes RowCount - 1 steps, to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim intCounter As Integer

        If (Index >= Me.RowCount) Then
            Me.Rewind()

            ' The loop runs RowCount - 1 times. With 5 rows, 0 To 3 makes four moves, landing on
            ' row five. With 0 rows, 0 To -2 runs no moves.
            For intCounter = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

            Exit Sub
        End If

        If (Index <= 0) Then
            Me.Rewind()
        Else
            Me.Rewind()

            ' Runs Index times. Index 2 makes two moves from the first row and lands on the third.
            For intCounter = 0 To (Index - 1)
                Me.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Column names as constants. Every typed property, string property, where parameter, aggregate
    ''' and join condition uses these, so renaming a column here changes all of them.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        Public Const Num_avc As String = "Num_avc"
        Public Const ChavePasta_avc As String = "ChavePasta_avc"
        Public Const ChaveArquivo_avc As String = "ChaveArquivo_avc"
        Public Const NumAcg_avc As String = "NumAcg_avc"
        Public Const Identificador_avc As String = "Identificador_avc"
        Public Const OpcaoPasta_avc As String = "OpcaoPasta_avc"
        Public Const OpcaoArquivo_avc As String = "OpcaoArquivo_avc"
    End Class

    ''' <summary>
    ''' Exposes the same seven names as read-only properties on a ComClass, for COM callers that
    ''' cannot see the ComVisible(False) ColumnNames class. Each property simply returns the
    ''' matching constant.
    ''' </summary>
    <ComClass()> Public Class ArquivoVinculadoConfigColumnNames
        Public ReadOnly Property Num_avc() As String
            Get
                Return _ArquivoVinculadoConfig.ColumnNames.Num_avc

            End Get
        End Property

        Public ReadOnly Property ChavePasta_avc() As String
            Get
                Return _ArquivoVinculadoConfig.ColumnNames.ChavePasta_avc

            End Get
        End Property

        Public ReadOnly Property ChaveArquivo_avc() As String
            Get
                Return _ArquivoVinculadoConfig.ColumnNames.ChaveArquivo_avc

            End Get
        End Property

        Public ReadOnly Property NumAcg_avc() As String
            Get
                Return _ArquivoVinculadoConfig.ColumnNames.NumAcg_avc

            End Get
        End Property

        Public ReadOnly Property Identificador_avc() As String
            Get
                Return _ArquivoVinculadoConfig.ColumnNames.Identificador_avc

            End Get
        End Property

        Public ReadOnly Property OpcaoPasta_avc() As String
            Get
                Return _ArquivoVinculadoConfig.ColumnNames.OpcaoPasta_avc

            End Get
        End Property

        Public ReadOnly Property OpcaoArquivo_avc() As String
            Get
                Return _ArquivoVinculadoConfig.ColumnNames.OpcaoArquivo_avc

            End Get
        End Property

    End Class

    ''' <summary>
    ''' One MyFields object per entity. It is created with the entity and holds a slot for each
    ''' column.
    ''' </summary>
    Private fields As MyFields = New MyFields()
	''' <summary>
	''' Holds one field slot per column. Each accessor passes its slot to GetField together with the
	''' column name.
	''' </summary>
	Private Class MyFields

		Public Property Num_avc As UAUADODB.Field
		Public Property ChavePasta_avc As UAUADODB.Field
        Public Property ChaveArquivo_avc As UAUADODB.Field
        Public Property NumAcg_avc As UAUADODB.Field
        Public Property Identificador_avc As UAUADODB.Field
        Public Property OpcaoPasta_avc As UAUADODB.Field
        Public Property OpcaoArquivo_avc As UAUADODB.Field
	End Class

	''' <summary>
	''' Typed accessors read and write the current row as Int32 through GetInteger and SetInteger,
	''' using the field that GetField resolves for the column.
	''' </summary>
	Public Overridable Property Num_avc As Int32
		Get
            Return Me.GetInteger(Me.GetField(fields.Num_avc, ColumnNames.Num_avc))

		End Get
		Set
            ' This writes the identity column on the current row. The insert command still
            ' excludes Num_avc from its column list whatever is set here.
            Me.SetInteger(Me.GetField(fields.Num_avc, ColumnNames.Num_avc), Value)

		End Set
	End Property

	''' <summary>
	''' String columns go through GetString and SetString, with the same GetField lookup as the
	''' integer columns.
	''' </summary>
	Public Overridable Property ChavePasta_avc As String
		Get
            Return Me.GetString(Me.GetField(fields.ChavePasta_avc, ColumnNames.ChavePasta_avc))

		End Get
		Set
            Me.SetString(Me.GetField(fields.ChavePasta_avc, ColumnNames.ChavePasta_avc), Value)

		End Set
    End Property

	Public Overridable Property ChaveArquivo_avc As String
		Get
            Return Me.GetString(Me.GetField(fields.ChaveArquivo_avc, ColumnNames.ChaveArquivo_avc))

		End Get
		Set
            Me.SetString(Me.GetField(fields.ChaveArquivo_avc, ColumnNames.ChaveArquivo_avc), Value)

		End Set
    End Property

    Public Overridable Property NumAcg_avc As Int32
        Get
            Return Me.GetInteger(Me.GetField(fields.NumAcg_avc, ColumnNames.NumAcg_avc))

        End Get
        Set
            Me.SetInteger(Me.GetField(fields.NumAcg_avc, ColumnNames.NumAcg_avc), Value)

        End Set
    End Property

    Public Overridable Property Identificador_avc As String
        Get
            Return Me.GetString(Me.GetField(fields.Identificador_avc, ColumnNames.Identificador_avc))

        End Get
        Set
            Me.SetString(Me.GetField(fields.Identificador_avc, ColumnNames.Identificador_avc), Value)

        End Set
    End Property

    Public Overridable Property OpcaoPasta_avc As Int32
        Get
            Return Me.GetInteger(Me.GetField(fields.OpcaoPasta_avc, ColumnNames.OpcaoPasta_avc))

        End Get
        Set
            Me.SetInteger(Me.GetField(fields.OpcaoPasta_avc, ColumnNames.OpcaoPasta_avc), Value)

        End Set
    End Property

    Public Overridable Property OpcaoArquivo_avc As Int32
        Get
            Return Me.GetInteger(Me.GetField(fields.OpcaoArquivo_avc, ColumnNames.OpcaoArquivo_avc))

        End Get
        Set
            Me.SetInteger(Me.GetField(fields.OpcaoArquivo_avc, ColumnNames.OpcaoArquivo_avc), Value)

        End Set
    End Property


	''' <summary>
	''' The s_ properties carry each column as text. A database null reads back as an empty string,
	''' and an empty string written in sets the column to null. Because of this, null and empty text
	''' cannot be told apart through these properties.
	''' </summary>
	Public Overridable Property s_Num_avc As String
		Get
            If Me.IsColumnNull(ColumnNames.Num_avc) Then
                Return String.Empty

            Else
                ' Reached only when the column is not null, so GetIntegerAsString never sees a
                ' null here.
                Return Me.GetIntegerAsString(Me.GetField(fields.Num_avc, ColumnNames.Num_avc))

            End If
		End Get
		Set
            ' In Visual Basic, comparing Nothing with "" using = gives True. Assigning Nothing
            ' therefore nulls the column just as "" does.
            If Value = String.Empty Then
                Me.SetColumnNull(ColumnNames.Num_avc)

            Else
                ' "12" is converted by SetIntegerAsString and then stored through the typed
                ' Num_avc property. Any override of that property runs as well.
                Me.Num_avc = Me.SetIntegerAsString(Value)

            End If
		End Set
	End Property

	Public Overridable Property s_ChavePasta_avc As String
		Get
            If Me.IsColumnNull(ColumnNames.ChavePasta_avc) Then
                Return String.Empty

            Else
                ' For string columns the text passes through GetStringAsString on the way out, and
                ' through SetStringAsString on the way in below.
                Return Me.GetStringAsString(Me.GetField(fields.ChavePasta_avc, ColumnNames.ChavePasta_avc))

            End If
		End Get
		Set
            If Value = String.Empty Then
                Me.SetColumnNull(ColumnNames.ChavePasta_avc)

            Else
                Me.ChavePasta_avc = Me.SetStringAsString(Value)

            End If
		End Set
	End Property

	Public Overridable Property s_ChaveArquivo_avc As String
		Get
            If Me.IsColumnNull(ColumnNames.ChaveArquivo_avc) Then
                Return String.Empty

            Else
                Return Me.GetStringAsString(Me.GetField(fields.ChaveArquivo_avc, ColumnNames.ChaveArquivo_avc))

            End If
		End Get
		Set
            If Value = String.Empty Then
                Me.SetColumnNull(ColumnNames.ChaveArquivo_avc)

            Else
                ' Writes through the typed ChaveArquivo_avc property, so an override of that
                ' property also applies to assignments made through this string form.
                Me.ChaveArquivo_avc = Me.SetStringAsString(Value)

            End If
		End Set
    End Property

    Public Overridable Property s_NumAcg_avc As String
        Get
            If Me.IsColumnNull(ColumnNames.NumAcg_avc) Then
                Return String.Empty

            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.NumAcg_avc, ColumnNames.NumAcg_avc))

            End If
        End Get
        Set
            If Value = String.Empty Then
                Me.SetColumnNull(ColumnNames.NumAcg_avc)

            Else
                ' Non-empty text reaches the row only after SetIntegerAsString has converted it.
                ' An empty value never reaches the conversion.
                Me.NumAcg_avc = Me.SetIntegerAsString(Value)

            End If
        End Set
    End Property

    Public Overridable Property s_Identificador_avc As String
        Get
            If Me.IsColumnNull(ColumnNames.Identificador_avc) Then
                Return String.Empty

            Else
                Return Me.GetStringAsString(Me.GetField(fields.Identificador_avc, ColumnNames.Identificador_avc))

            End If
        End Get
        Set
            If Value = String.Empty Then
                Me.SetColumnNull(ColumnNames.Identificador_avc)

            Else
                Me.Identificador_avc = Me.SetStringAsString(Value)

            End If
        End Set
    End Property

    Public Overridable Property s_OpcaoPasta_avc As String
        Get
            If Me.IsColumnNull(ColumnNames.OpcaoPasta_avc) Then
                Return String.Empty

            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.OpcaoPasta_avc, ColumnNames.OpcaoPasta_avc))

            End If
        End Get
        Set
            If Value = String.Empty Then
                Me.SetColumnNull(ColumnNames.OpcaoPasta_avc)

            Else
                Me.OpcaoPasta_avc = Me.SetIntegerAsString(Value)

            End If
        End Set
    End Property

    Public Overridable Property s_OpcaoArquivo_avc As String
        Get
            If Me.IsColumnNull(ColumnNames.OpcaoArquivo_avc) Then
                Return String.Empty

            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.OpcaoArquivo_avc, ColumnNames.OpcaoArquivo_avc))

            End If
        End Get
        Set
            If Value = String.Empty Then
                Me.SetColumnNull(ColumnNames.OpcaoArquivo_avc)

            Else
                Me.OpcaoArquivo_avc = Me.SetIntegerAsString(Value)

            End If
        End Set
    End Property

	#Region "Where Clause"
    ''' <summary>
    ''' Offers one WhereParameter per column for filtering. These are registered on the entity's
    ''' Query under QuerySource.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        ''' <summary>
        ''' The entity passed in supplies both the Query the parameters are added to and the
        ''' QuerySource they are filed under.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created on first use and kept for the life of the clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = new TearOffWhereParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' The tear-off holds no column state of its own. Each of its properties builds and
        ''' registers a new parameter when read.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Caches the first parameter obtained from the tear-off. Reading Where.Num_avc several
		''' times therefore registers one condition, whereas TearOff.Num_avc registers a new one on
		''' each read.
		''' </summary>
		Public ReadOnly Property Num_avc() As WhereParameter
			Get
				If _Num_avc_W Is Nothing Then
					_Num_avc_W = TearOff.Num_avc
				End If
				Return _Num_avc_W
			End Get
		End Property

		Public ReadOnly Property ChavePasta_avc() As WhereParameter
			Get
				If _ChavePasta_avc_W Is Nothing Then
					_ChavePasta_avc_W = TearOff.ChavePasta_avc
				End If
				Return _ChavePasta_avc_W
			End Get
		End Property

		Public ReadOnly Property ChaveArquivo_avc() As WhereParameter
			Get
				If _ChaveArquivo_avc_W Is Nothing Then
					_ChaveArquivo_avc_W = TearOff.ChaveArquivo_avc
				End If
				Return _ChaveArquivo_avc_W
			End Get
        End Property

        Public ReadOnly Property NumAcg_avc() As WhereParameter
            Get
                If _NumAcg_avc_W Is Nothing Then
                    _NumAcg_avc_W = TearOff.NumAcg_avc
                End If
                Return _NumAcg_avc_W
            End Get
        End Property

        Public ReadOnly Property Identificador_avc() As WhereParameter
            Get
                If _Identificador_avc_W Is Nothing Then
                    _Identificador_avc_W = TearOff.Identificador_avc
                End If
                Return _Identificador_avc_W
            End Get
        End Property

        Public ReadOnly Property OpcaoPasta_avc() As WhereParameter
            Get
                If _OpcaoPasta_avc_W Is Nothing Then
                    _OpcaoPasta_avc_W = TearOff.OpcaoPasta_avc
                End If
                Return _OpcaoPasta_avc_W
            End Get
        End Property

        Public ReadOnly Property OpcaoArquivo_avc() As WhereParameter
            Get
                If _OpcaoArquivo_avc_W Is Nothing Then
                    _OpcaoArquivo_avc_W = TearOff.OpcaoArquivo_avc
                End If
                Return _OpcaoArquivo_avc_W
            End Get
        End Property

        ''' <summary>
        ''' Clears every cached parameter and flushes the where parameters from the Query. After
        ''' this, the next read of a column property creates and registers a fresh condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_avc_W = Nothing
            _ChavePasta_avc_W = Nothing
            _ChaveArquivo_avc_W = Nothing
            _NumAcg_avc_W = Nothing
            _Identificador_avc_W = Nothing
            _OpcaoPasta_avc_W = Nothing
            _OpcaoArquivo_avc_W = Nothing
            ' Without this flush, the Query would still hold the old conditions even though the
            ' local caches were cleared.
            Me._entity.Query.FlushWhereParameters()

		End Sub
	
        Private _Num_avc_W As WhereParameter = Nothing
		Private _ChavePasta_avc_W As WhereParameter = Nothing
        Private _ChaveArquivo_avc_W As WhereParameter = Nothing
        Private _NumAcg_avc_W As WhereParameter = Nothing
        Private _Identificador_avc_W As WhereParameter = Nothing
        Private _OpcaoPasta_avc_W As WhereParameter = Nothing
        Private _OpcaoArquivo_avc_W As WhereParameter = Nothing
        Private _entity As BusinessEntity

        ''' <summary>
        ''' Creates a new WhereParameter for every property read. This lets callers add several
        ''' conditions on the same column, such as two bounds on NumAcg_avc.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

			Public ReadOnly Property Num_avc() As WhereParameter
				Get
                    ' Equal is the starting operand. The parameter is built from the Parameters
                    ' factory, so its type and size match the column definition.
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.Num_avc, Parameters.Num_avc, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property adds
                    ' the condition to the entity's query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere

				End Get
			End Property

			Public ReadOnly Property ChavePasta_avc() As WhereParameter
				Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.ChavePasta_avc, Parameters.ChavePasta_avc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere

				End Get
			End Property

			Public ReadOnly Property ChaveArquivo_avc() As WhereParameter
				Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.ChaveArquivo_avc, Parameters.ChaveArquivo_avc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere

				End Get
			End Property

            Public ReadOnly Property NumAcg_avc() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.NumAcg_avc, Parameters.NumAcg_avc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere

                End Get
            End Property

            Public ReadOnly Property Identificador_avc() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.Identificador_avc, Parameters.Identificador_avc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere

                End Get
            End Property

            Public ReadOnly Property OpcaoPasta_avc() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.OpcaoPasta_avc, Parameters.OpcaoPasta_avc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere

                End Get
            End Property

            Public ReadOnly Property OpcaoArquivo_avc() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.OpcaoArquivo_avc, Parameters.OpcaoArquivo_avc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere

                End Get
            End Property

            Private _clause as WhereClause
		End Class
	End Class

    ''' <summary>
    ''' Created on first access and kept for the life of the entity. Every caller of Where shares
    ''' the same cached parameters.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
    #End Region	

	#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. Column properties cache their first parameter,
    ''' and the tear-off creates and registers a new one on each read.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = new TearOffAggregateParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

		Public ReadOnly Property Num_avc() As AggregateParameter
			Get
				If _Num_avc_W Is Nothing Then
					_Num_avc_W = TearOff.Num_avc
				End If
				Return _Num_avc_W
			End Get
		End Property

		Public ReadOnly Property ChavePasta_avc() As AggregateParameter
			Get
				If _ChavePasta_avc_W Is Nothing Then
					_ChavePasta_avc_W = TearOff.ChavePasta_avc
				End If
				Return _ChavePasta_avc_W
			End Get
		End Property

		Public ReadOnly Property ChaveArquivo_avc() As AggregateParameter
			Get
				If _ChaveArquivo_avc_W Is Nothing Then
					_ChaveArquivo_avc_W = TearOff.ChaveArquivo_avc
				End If
				Return _ChaveArquivo_avc_W
			End Get
        End Property

        Public ReadOnly Property NumAcg_avc() As AggregateParameter
            Get
                If _NumAcg_avc_W Is Nothing Then
                    _NumAcg_avc_W = TearOff.NumAcg_avc
                End If
                Return _NumAcg_avc_W
            End Get
        End Property

        Public ReadOnly Property Identificador_avc() As AggregateParameter
            Get
                If _Identificador_avc_W Is Nothing Then
                    _Identificador_avc_W = TearOff.Identificador_avc
                End If
                Return _Identificador_avc_W
            End Get
        End Property

        Public ReadOnly Property OpcaoPasta_avc() As AggregateParameter
            Get
                If _OpcaoPasta_avc_W Is Nothing Then
                    _OpcaoPasta_avc_W = TearOff.OpcaoPasta_avc
                End If
                Return _OpcaoPasta_avc_W
            End Get
        End Property

        Public ReadOnly Property OpcaoArquivo_avc() As AggregateParameter
            Get
                If _OpcaoArquivo_avc_W Is Nothing Then
                    _OpcaoArquivo_avc_W = TearOff.OpcaoArquivo_avc
                End If
                Return _OpcaoArquivo_avc_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes the Query's aggregate parameters, so the next
        ''' read of a column property registers again.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_avc_W = Nothing
            _ChavePasta_avc_W = Nothing
            _ChaveArquivo_avc_W = Nothing
            _NumAcg_avc_W = Nothing
            _Identificador_avc_W = Nothing
            _OpcaoPasta_avc_W = Nothing
            _OpcaoArquivo_avc_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

		End Sub
	
        Private _Num_avc_W As AggregateParameter = Nothing
		Private _ChavePasta_avc_W As AggregateParameter = Nothing
        Private _ChaveArquivo_avc_W As AggregateParameter = Nothing
        Private _NumAcg_avc_W As AggregateParameter = Nothing
        Private _Identificador_avc_W As AggregateParameter = Nothing
        Private _OpcaoPasta_avc_W As AggregateParameter = Nothing
        Private _OpcaoArquivo_avc_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity

        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

			Public ReadOnly Property Num_avc() As AggregateParameter
				Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Num_avc, Parameters.Num_avc)
                    ' Unlike the where tear-off, this registration passes no source name. Only the
                    ' parameter is handed to the Query.
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate

				End Get
			End Property

			Public ReadOnly Property ChavePasta_avc() As AggregateParameter
				Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.ChavePasta_avc, Parameters.ChavePasta_avc)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate

				End Get
			End Property

			Public ReadOnly Property ChaveArquivo_avc() As AggregateParameter
				Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.ChaveArquivo_avc, Parameters.ChaveArquivo_avc)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate

				End Get
			End Property

            Public ReadOnly Property NumAcg_avc() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumAcg_avc, Parameters.NumAcg_avc)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate

                End Get
            End Property

            Public ReadOnly Property Identificador_avc() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Identificador_avc, Parameters.Identificador_avc)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate

                End Get
            End Property

            Public ReadOnly Property OpcaoPasta_avc() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.OpcaoPasta_avc, Parameters.OpcaoPasta_avc)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate

                End Get
            End Property

            Public ReadOnly Property OpcaoArquivo_avc() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.OpcaoArquivo_avc, Parameters.OpcaoArquivo_avc)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate

                End Get
            End Property

            Private _clause as AggregateClause
		End Class
	End Class

    ''' <summary>
    ''' Created on first access and kept for the life of the entity, like Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing THen
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
	#End Region	


    #Region "BaseClasses"

    ''' <summary>
    ''' Created lazily by the Joins property below, which also passes it to the Query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Represents a join with a database table.
    ''' </summary >
    <ComVisible(False)> Public Class JoinClause     ' Inner Class

        ''' <summary>
        ''' Wraps an existing JoinParameter. The column properties and AddJoinCondition read and
        ''' change the join conditions of that object.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If Me._tearOff Is Nothing Then
                    ' The tear-off is built on the same JoinParameter, so the conditions it
                    ' creates land in the same dictionary.
                    Me._tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return Me._tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Both result-column methods forward to the wrapped JoinParameter, which keeps the list of
        ''' columns taken from the joined source.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the conditions on the JoinParameter and also drops the cached per-column
        ''' conditions. If the caches were kept, the properties would keep returning conditions no
        ''' longer held by the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_avc_J = Nothing
            Me._ChavePasta_avc_J = Nothing
            Me._ChaveArquivo_avc_J = Nothing
            Me._NumAcg_avc_J = Nothing
            Me._Identificador_avc_J = Nothing
            Me._OpcaoPasta_avc_J = Nothing
            Me._OpcaoArquivo_avc_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for a column, creating it only when the join has none under the
        ''' same key. A second call for the same column returns the existing condition with its
        ''' original operand, and the Operand passed in that call is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim ColumnName As String

            If FromJoinClause Is Nothing Then
                ' With no source clause the key is the bare column name: "@NumAcg_avc" becomes
                ' "NumAcg_avc". This is the same key the tear-off uses, so both paths share one
                ' condition.
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause under alias "A", the key becomes "[A].[NumAcg_avc]". It is
                ' therefore distinct from a condition on the bare column name.
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim condition As JoinCondition
            ' This lookup is what prevents duplicate conditions when AddJoinCondition is called
            ' repeatedly for the same column.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                condition = Me._joinparameter.JoinConditions(ColumnName)
            Else
                ' The third, sixth and seventh arguments are left as "", Nothing and Nothing here.
                ' The tear-off properties pass "ArquivoVinculadoConfig" as the seventh argument.
                condition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If

            Return condition
        End Function

        ''' <summary>
        ''' Caches the first condition obtained from the tear-off. Because the tear-off itself
        ''' reuses entries found in JoinConditions, this cache changes which object is returned only
        ''' after ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property Num_avc() As JoinCondition
            Get
                If _Num_avc_J Is Nothing Then
                    _Num_avc_J = TearOff.Num_avc
                End If
                Return _Num_avc_J
            End Get
        End Property

        Public ReadOnly Property ChavePasta_avc() As JoinCondition
            Get
                If _ChavePasta_avc_J Is Nothing Then
                    _ChavePasta_avc_J = TearOff.ChavePasta_avc
                End If
                Return _ChavePasta_avc_J
            End Get
        End Property

        Public ReadOnly Property ChaveArquivo_avc() As JoinCondition
            Get
                If _ChaveArquivo_avc_J Is Nothing Then
                    _ChaveArquivo_avc_J = TearOff.ChaveArquivo_avc
                End If
                Return _ChaveArquivo_avc_J
            End Get
        End Property

        Public ReadOnly Property NumAcg_avc() As JoinCondition
            Get
                If _NumAcg_avc_J Is Nothing Then
                    _NumAcg_avc_J = TearOff.NumAcg_avc
                End If
                Return _NumAcg_avc_J
            End Get
        End Property

        Public ReadOnly Property Identificador_avc() As JoinCondition
            Get
                If _Identificador_avc_J Is Nothing Then
                    _Identificador_avc_J = TearOff.Identificador_avc
                End If
                Return _Identificador_avc_J
            End Get
        End Property

        Public ReadOnly Property OpcaoPasta_avc() As JoinCondition
            Get
                If _OpcaoPasta_avc_J Is Nothing Then
                    _OpcaoPasta_avc_J = TearOff.OpcaoPasta_avc
                End If
                Return _OpcaoPasta_avc_J
            End Get
        End Property

        Public ReadOnly Property OpcaoArquivo_avc() As JoinCondition
            Get
                If _OpcaoArquivo_avc_J Is Nothing Then
                    _OpcaoArquivo_avc_J = TearOff.OpcaoArquivo_avc
                End If
                Return _OpcaoArquivo_avc_J
            End Get
        End Property

        Private _Num_avc_J As JoinCondition = Nothing
        Private _ChavePasta_avc_J As JoinCondition = Nothing
        Private _ChaveArquivo_avc_J As JoinCondition = Nothing
        Private _NumAcg_avc_J As JoinCondition = Nothing
        Private _Identificador_avc_J As JoinCondition = Nothing
        Private _OpcaoPasta_avc_J As JoinCondition = Nothing
        Private _OpcaoArquivo_avc_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Looks up or creates one condition per column in the JoinParameter's dictionary, keyed by
        ''' the bare column name.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_avc() As JoinCondition
                Get
                    Dim objJoin As JoinCondition

                    ' When a condition already exists under "Num_avc", whether added here or by
                    ' AddJoinCondition with no source clause, that condition is returned
                    ' unchanged.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_avc) Then
                        objJoin = _clause.JoinConditions(ColumnNames.Num_avc)
                    Else
                        ' New conditions start with the Equal operand and pass
                        ' "ArquivoVinculadoConfig" as the last argument. This string is written
                        ' literally here rather than taken from QuerySource.
                        objJoin = New JoinCondition(ColumnNames.Num_avc, Parameters.Num_avc, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoVinculadoConfig")
                        _clause.AddJoinCondition(objJoin)
                    End If
                    Return objJoin

                End Get
            End Property

            Public ReadOnly Property ChavePasta_avc() As JoinCondition
                Get
                    Dim objJoin As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.ChavePasta_avc) Then
                        objJoin = _clause.JoinConditions(ColumnNames.ChavePasta_avc)
                    Else
                        objJoin = New JoinCondition(ColumnNames.ChavePasta_avc, Parameters.ChavePasta_avc, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoVinculadoConfig")
                        _clause.AddJoinCondition(objJoin)
                    End If
                    Return objJoin

                End Get
            End Property

            Public ReadOnly Property ChaveArquivo_avc() As JoinCondition
                Get
                    Dim objJoin As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.ChaveArquivo_avc) Then
                        objJoin = _clause.JoinConditions(ColumnNames.ChaveArquivo_avc)
                    Else
                        objJoin = New JoinCondition(ColumnNames.ChaveArquivo_avc, Parameters.ChaveArquivo_avc, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoVinculadoConfig")
                        _clause.AddJoinCondition(objJoin)
                    End If
                    Return objJoin

                End Get
            End Property

            Public ReadOnly Property NumAcg_avc() As JoinCondition
                Get
                    Dim objJoin As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumAcg_avc) Then
                        objJoin = _clause.JoinConditions(ColumnNames.NumAcg_avc)
                    Else
                        objJoin = New JoinCondition(ColumnNames.NumAcg_avc, Parameters.NumAcg_avc, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoVinculadoConfig")
                        _clause.AddJoinCondition(objJoin)
                    End If
                    Return objJoin

                End Get
            End Property

            Public ReadOnly Property Identificador_avc() As JoinCondition
                Get
                    Dim objJoin As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Identificador_avc) Then
                        objJoin = _clause.JoinConditions(ColumnNames.Identificador_avc)
                    Else
                        objJoin = New JoinCondition(ColumnNames.Identificador_avc, Parameters.Identificador_avc, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoVinculadoConfig")
                        _clause.AddJoinCondition(objJoin)
                    End If
                    Return objJoin

                End Get
            End Property

            Public ReadOnly Property OpcaoPasta_avc() As JoinCondition
                Get
                    Dim objJoin As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.OpcaoPasta_avc) Then
                        objJoin = _clause.JoinConditions(ColumnNames.OpcaoPasta_avc)
                    Else
                        objJoin = New JoinCondition(ColumnNames.OpcaoPasta_avc, Parameters.OpcaoPasta_avc, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoVinculadoConfig")
                        _clause.AddJoinCondition(objJoin)
                    End If
                    Return objJoin

                End Get
            End Property

            Public ReadOnly Property OpcaoArquivo_avc() As JoinCondition
                Get
                    Dim objJoin As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.OpcaoArquivo_avc) Then
                        objJoin = _clause.JoinConditions(ColumnNames.OpcaoArquivo_avc)
                    Else
                        objJoin = New JoinCondition(ColumnNames.OpcaoArquivo_avc, Parameters.OpcaoArquivo_avc, "", WhereParameter.Operand.Equal, False, Nothing, "ArquivoVinculadoConfig")
                        _clause.AddJoinCondition(objJoin)
                    End If
                    Return objJoin

                End Get
            End Property

            Private _clause as JoinParameter
        End Class

    End Class

    ''' <summary>
    ''' Represents the set of joins used in a particular query,
    ''' administered with the Joins property.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy : Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Looks up a join by its alias and returns Nothing when the alias is absent.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' Each lookup wraps the stored JoinParameter in a new JoinClause, so the
                    ' wrapper's cached conditions do not carry over between lookups. The
                    ' conditions themselves live in the JoinParameter and are found again through
                    ' its dictionary.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' On first access, creates the proxy and registers it with the Query through SetJoins. Later
    ''' accesses return the same proxy without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Runs the null checks and rethrows any exception unchanged, so the caller receives the
    ''' original exception type.
    ''' </summary>
    Private Sub ValidaDados(ByVal objArquivoVinculadoConfigInfo As ArquivoVinculadoConfigInfo)
        Try
            ValidaDadosNotNull(objArquivoVinculadoConfigInfo)

        Catch ex As Exception
            Throw

        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_avc As Int32)

    End Sub

    ''' <summary>
    ''' Checks only the three string columns for Nothing. An empty string passes, and the integer
    ''' columns are not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objArquivoVinculadoConfigInfo As ArquivoVinculadoConfigInfo)
        Dim strCamposNull As String = ""

        Try

            If objArquivoVinculadoConfigInfo.ChavePasta_avc Is Nothing Then
                ' Every failing column is collected before anything is thrown, so one exception
                ' reports all of them. If ChavePasta_avc and Identificador_avc are both Nothing,
                ' the list is "ChavePasta_avc,Identificador_avc,".
                strCamposNull += "ChavePasta_avc,"

            End If

            If objArquivoVinculadoConfigInfo.ChaveArquivo_avc Is Nothing Then
                strCamposNull += "ChaveArquivo_avc,"

            End If

            If objArquivoVinculadoConfigInfo.Identificador_avc Is Nothing Then
                strCamposNull += "Identificador_avc,"

            End If

            If strCamposNull <> "" Then
                ' The comma-terminated list of column names is passed as the second argument, with
                ' "" as the first.
                Throw New ExceptionValoresInvalidos("", strCamposNull)

            End If
        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Fills a row of the loaded recordset from the Info object. When rows are already loaded, it
    ''' first searches by key; if a matching row is found, it is overwritten in place, and otherwise
    ''' a new row is added. Num_avc itself is never copied onto the row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objArquivoVinculadoConfigInfo As ArquivoVinculadoConfigInfo)

        Try
            ValidaDados(objArquivoVinculadoConfigInfo)

            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objArquivoVinculadoConfigInfo)

                ' EOF after FindByPrimaryKey is treated as "no row with this key". Otherwise the
                ' cursor is left on the found row, and the assignments below overwrite it.
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()

                End If
            Else

                MyBase.AddNew()

            End If

            ' Only the six non-key columns are copied, which matches the column list used by the
            ' insert command.
            Me.ChavePasta_avc = objArquivoVinculadoConfigInfo.ChavePasta_avc

            Me.ChaveArquivo_avc = objArquivoVinculadoConfigInfo.ChaveArquivo_avc

            Me.NumAcg_avc = objArquivoVinculadoConfigInfo.NumAcg_avc

            Me.Identificador_avc = objArquivoVinculadoConfigInfo.Identificador_avc

            Me.OpcaoPasta_avc = objArquivoVinculadoConfigInfo.OpcaoPasta_avc

            Me.OpcaoArquivo_avc = objArquivoVinculadoConfigInfo.OpcaoArquivo_avc

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Validates the Info object, passes it to the base insert, and then returns the Num_avc read
    ''' from that same object. Whatever key the base call writes back into it is what the caller
    ''' receives.
    ''' </summary>
    Public Function Insert(ByVal objArquivoVinculadoConfigInfo As ArquivoVinculadoConfigInfo) As Int32

        Try
            ValidaDados(objArquivoVinculadoConfigInfo)

            MyBase.Insert(objArquivoVinculadoConfigInfo)

            Return objArquivoVinculadoConfigInfo.Num_avc

        Catch ex As Exception
            Throw

        End Try

    End Function


    ''' <summary>
    ''' Validates, then hands the whole Info object to the base class. This method builds no SQL of
    ''' its own.
    ''' </summary>
    Public Sub Alter(ByVal objArquivoVinculadoConfigInfo As ArquivoVinculadoConfigInfo)

        Try
            ValidaDados(objArquivoVinculadoConfigInfo)

            MyBase.Alter(objArquivoVinculadoConfigInfo)

        Catch ex As Exception
            Throw

        End Try

    End Sub


	''' <summary>
	''' Builds an Info object that carries only the key and delegates to the Info overload. The null
	''' checks in ValidaDados are not run on this path.
	''' </summary>
	Public Sub Delete(ByVal Num_avc As Int32) 

		Try
            ValidaDELETE(Num_avc)
            Dim objArquivoVinculadoConfigInfo As New ArquivoVinculadoConfigInfo()

            objArquivoVinculadoConfigInfo.Num_avc = Num_avc

            Me.Delete(objArquivoVinculadoConfigInfo)

		Catch ex As Exception
            Throw

		End Try

	End Sub

    ''' <summary>
    ''' Deletes by key through the base class. It then removes the same row from the locally loaded
    ''' view, so the loaded data matches the database without a reload.
    ''' </summary>
    Public Sub Delete(ByVal objArquivoVinculadoConfigInfo As ArquivoVinculadoConfigInfo)
        Dim objArquivoVinculadoConfig As New ArquivoVinculadoConfig()

        Try
            ValidaDELETE(objArquivoVinculadoConfigInfo.Num_avc)

            ' The database delete runs first. If it throws, the local view is left untouched.
            MyBase.Delete(objArquivoVinculadoConfigInfo)

            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor, so the current position and filter are saved
                ' here and restored at the end.
                Me.ArmazenarPosicaoEFiltro()

                ' The search uses a separate Info object that holds only the key, so the lookup
                ' depends on Num_avc alone.
                Dim objArquivoVinculadoConfigInfoAux As New ArquivoVinculadoConfigInfo()

                objArquivoVinculadoConfigInfoAux.Num_avc = objArquivoVinculadoConfigInfo.Num_avc

                Me.FindByPrimaryKey(objArquivoVinculadoConfigInfoAux)

                If Me.DefaultView.EOF = False Then
                    ' The row is deleted from the view and the deletion is accepted for that row
                    ' only. This keeps the row from remaining as a pending change, which a later
                    ' save could otherwise send to the database again.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

                End If

                ' Restores the position and filter saved before the search, whether or not a
                ' matching row was found.
                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Copies all seven columns of the current row, including Num_avc, into a new Info object.
    ''' </summary>
    Public Function GetInfoData() As ArquivoVinculadoConfigInfo
        Dim objArquivoVinculadoConfigInfo As New ArquivoVinculadoConfigInfo()

        ' This test fails when the view is at BOF or EOF, i.e. it has no current row. In that
        ' case the info comes back with its default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objArquivoVinculadoConfigInfo.Num_avc = Me.Num_avc

            objArquivoVinculadoConfigInfo.ChavePasta_avc = Me.ChavePasta_avc

            objArquivoVinculadoConfigInfo.ChaveArquivo_avc = Me.ChaveArquivo_avc

            objArquivoVinculadoConfigInfo.NumAcg_avc = Me.NumAcg_avc

            objArquivoVinculadoConfigInfo.Identificador_avc = Me.Identificador_avc

            objArquivoVinculadoConfigInfo.OpcaoPasta_avc = Me.OpcaoPasta_avc

            objArquivoVinculadoConfigInfo.OpcaoArquivo_avc = Me.OpcaoArquivo_avc

        End If
        ' The returned object is always newly created, so changing it does not affect the row.
        Return objArquivoVinculadoConfigInfo

    End Function

End Class
