' Maps one database table, keyed by the single column Codigo_tctn, onto a recordset-style entity
' whose typed properties read and write the five columns of the current row. LoadAll and
' LoadByPrimaryKey feed SQL text to the base LoadFromSql, while GetInsertCommand, GetUpdateCommand
' and GetDeleteCommand build the commands the base class runs to persist rows. The nested Where,
' Aggregate and Join clause objects register conditions on the entity's shared Query object, and
' each reset method clears its cached conditions and the matching Query list together. The AddNew,
' Insert and Alter overloads that take an Info object check required fields before touching any
' data. The Delete overloads also remove the deleted row from the loaded set.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL


Public MustInherit Class _TabCodigoTributacaoNacional
	Inherits SqlClientEntity

	''' <summary>
	''' Per-instance set of ADODB Field slots, one per column. Every typed property below hands its
	''' slot to GetField along with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New() 
		' QuerySource is the table name read by LoadAll, LoadByPrimaryKey, the insert and delete
		' commands and every Where registration, so it is set here before any of them can run.
		Me.QuerySource = "TabCodigoTributacaoNacional"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
		
	End Sub
	
	Public Function LoadAll() As Boolean
	
		Dim parameters As ListDictionary = Nothing
		
		
    	' The statement has no filter, so no parameters are built and the whole table named by
    	' QuerySource is loaded. Unlike LoadByPrimaryKey, the table name here is not bracketed.
    	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_tctn As String) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim strCriteria As String = ""


		' The dictionary key is a new VarChar(6) Parameter object from the Parameters class, and
		' the value is the key text. The declaration text built next comes from this single entry.
		parameters.Add(_TabCodigoTributacaoNacional.Parameters.Codigo_tctn, Codigo_tctn)


        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' strCriteria is always empty here, so the WHERE clause consists only of what
        ' GetWherePrimaryKey returns, placed after the parameter declaration text.
        strSQL += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strCriteria + Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strSQL, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	Private arr As TabCodigoTributacaoNacionalColumnNames
	Public Function ColumnNamesCOM() As TabCodigoTributacaoNacionalColumnNames
		' Created on the first call and reused afterwards, so every caller of ColumnNamesCOM on
		' this entity shares one instance of the name wrapper.
		If arr Is Nothing Then
			arr = New TabCodigoTributacaoNacionalColumnNames
		End If
		Return arr
	End function

	


	#Region "Propriedades"


		Public Overridable Property Codigo_tctn() As String
			Get
                        ' Each typed accessor passes its MyFields slot and the column name to
                        ' GetField, then converts through the base Get or Set helper for that
                        ' column's type.
                        Return MyBase.GetString(MyBase.GetField(fields.Codigo_tctn, "Codigo_tctn"))
			End Get
			Set(ByVal Value As String)
                        MyBase.SetString(MyBase.GetField(fields.Codigo_tctn, "Codigo_tctn"), Value)
			End Set
		End Property

		Public Overridable Property Descr_tctn() As String
			Get
                        Return MyBase.GetString(MyBase.GetField(fields.Descr_tctn, "Descr_tctn"))
			End Get
			Set(ByVal Value As String)
                        MyBase.SetString(MyBase.GetField(fields.Descr_tctn, "Descr_tctn"), Value)
			End Set
		End Property

		Public Overridable Property AtInat_tctn() As Byte
			Get
                        ' Byte matches the TinyInt parameter declared for this column, so the
                        ' values range from 0 to 255.
                        Return MyBase.GetByte(MyBase.GetField(fields.AtInat_tctn, "AtInat_tctn"))
			End Get
			Set(ByVal Value As Byte)
                        MyBase.SetByte(MyBase.GetField(fields.AtInat_tctn, "AtInat_tctn"), Value)
			End Set
		End Property

		Public Overridable Property DataCad_tctn() As DateTime
			Get
                        Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_tctn, "DataCad_tctn"))
			End Get
			Set(ByVal Value As DateTime)
                        MyBase.SetDateTime(MyBase.GetField(fields.DataCad_tctn, "DataCad_tctn"), Value)
			End Set
		End Property

		Public Overridable Property UsrCad_tctn() As String
			Get
                        Return MyBase.GetString(MyBase.GetField(fields.UsrCad_tctn, "UsrCad_tctn"))
			End Get
			Set(ByVal Value As String)
                        MyBase.SetString(MyBase.GetField(fields.UsrCad_tctn, "UsrCad_tctn"), Value)
			End Set
		End Property


    Public Overridable Property s_Codigo_tctn() As String
        Get
            ' The s_ properties give a string view in which null and String.Empty are the same
            ' thing. A null column reads as an empty string, and assigning an empty string stores
            ' null, so an actual empty string cannot be written through these properties.
            If Me.IsColumnNull("Codigo_tctn") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_tctn, "Codigo_tctn"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Codigo_tctn")
            Else
                ' Non-empty input passes through SetStringAsString and then through the typed
                ' property, so it reaches the row the same way a direct Codigo_tctn assignment
                ' does.
                Me.Codigo_tctn = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descr_tctn() As String
        Get
            If Me.IsColumnNull("Descr_tctn") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_tctn, "Descr_tctn"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Descr_tctn")
            Else
                Me.Descr_tctn = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AtInat_tctn() As String
        Get
            If Me.IsColumnNull("AtInat_tctn") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_tctn, "AtInat_tctn"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("AtInat_tctn")
            Else
                ' For this Byte column the text is converted by SetByteAsString before assignment.
                ' For example, setting "1" stores byte 1, while setting "" leaves the column null.
                Me.AtInat_tctn = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_tctn() As String
        Get
            If Me.IsColumnNull("DataCad_tctn") Then
                Return String.Empty
            Else
                ' Dates follow the same null rule. Text conversion in both directions is left to
                ' GetDateTimeAsString and SetDateTimeAsString, so the accepted text format is
                ' whatever those helpers use.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_tctn, "DataCad_tctn"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataCad_tctn")
            Else
                Me.DataCad_tctn = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_tctn() As String
        Get
            If Me.IsColumnNull("UsrCad_tctn") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_tctn, "UsrCad_tctn"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull("UsrCad_tctn")
            Else
                Me.UsrCad_tctn = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Parameters"
	''' <summary>
	''' Every getter in this class builds a new Parameter on each access, so two reads give two
	''' distinct objects. The third argument is the size: 6, 500 and 8 for the VarChar columns, and
	''' 0 for TinyInt and DateTime, whose size is fixed by the type.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters

		
		Public Shared ReadOnly Property Codigo_tctn As UAUADODB.Parameter
			Get
                ' The name carries an @ prefix. GetInsertCommand and AddJoinCondition strip it to
                ' get back the bare column name.
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_tctn", SqlDbType.VarChar, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Descr_tctn As UAUADODB.Parameter
			Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_tctn", SqlDbType.VarChar, 500)
			End Get
		End Property

		Public Shared ReadOnly Property AtInat_tctn As UAUADODB.Parameter
			Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_tctn", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_tctn As UAUADODB.Parameter
			Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_tctn", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_tctn As UAUADODB.Parameter
			Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_tctn", SqlDbType.VarChar, 8)
			End Get
		End Property

	End Class

        ''' <summary>
        ''' COM-exposed wrapper whose read-only properties return the constants of ColumnNames, a
        ''' class that is itself hidden from COM. Instances are handed out by ColumnNamesCOM.
        ''' </summary>
        <ComClass()>
        Public Class TabCodigoTributacaoNacionalColumnNames

            Public ReadOnly Property [Codigo_tctn] As String
                Get
                    Return ColumnNames.Codigo_tctn
                End Get
            End Property
            Public ReadOnly Property [Descr_tctn] As String
                Get
                    Return ColumnNames.Descr_tctn
                End Get
            End Property
            Public ReadOnly Property [AtInat_tctn] As String
                Get
                    Return ColumnNames.AtInat_tctn
                End Get
            End Property
            Public ReadOnly Property [DataCad_tctn] As String
                Get
                    Return ColumnNames.DataCad_tctn
                End Get
            End Property
            Public ReadOnly Property [UsrCad_tctn] As String
                Get
                    Return ColumnNames.UsrCad_tctn
                End Get
            End Property

        End Class
        
		''' <summary>
		''' Column name constants used as the first argument of every Where, Aggregate and Join
		''' parameter, and as the keys of the join condition dictionary.
		''' </summary>
		<ComVisible(False)>
		Public Class ColumnNames

			Public Const [Codigo_tctn] As String = "Codigo_tctn"
			Public Const [Descr_tctn] As String = "Descr_tctn"
			Public Const [AtInat_tctn] As String = "AtInat_tctn"
			Public Const [DataCad_tctn] As String = "DataCad_tctn"
			Public Const [UsrCad_tctn] As String = "UsrCad_tctn"
			
		End Class

		''' <summary>
		''' Holds one ADODB Field reference per column, giving each entity its own slot per column
		''' for GetField. It keeps nothing beyond these five references.
		''' </summary>
		Private Class MyFields

			Private _Codigo_tctn As UAUADODB.Field
			Private _Descr_tctn As UAUADODB.Field
			Private _AtInat_tctn As UAUADODB.Field
			Private _DataCad_tctn As UAUADODB.Field
			Private _UsrCad_tctn As UAUADODB.Field

			Public Property Codigo_tctn() As UAUADODB.Field
				Get
					Return _Codigo_tctn
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_Codigo_tctn = Value
				End Set
			End Property

			Public Property Descr_tctn() As UAUADODB.Field
				Get
					Return _Descr_tctn
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_Descr_tctn = Value
				End Set
			End Property

			Public Property AtInat_tctn() As UAUADODB.Field
				Get
					Return _AtInat_tctn
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_AtInat_tctn = Value
				End Set
			End Property

			Public Property DataCad_tctn() As UAUADODB.Field
				Get
					Return _DataCad_tctn
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_DataCad_tctn = Value
				End Set
			End Property

			Public Property UsrCad_tctn() As UAUADODB.Field
				Get
					Return _UsrCad_tctn
				End Get
				Set(ByVal Value As UAUADODB.Field)
					_UsrCad_tctn = Value
				End Set
			End Property

		End Class

	#End Region

	#Region "Where Clause"
        ''' <summary>
        ''' Builds equality filters on the entity's Query. Reading a column property creates a
        ''' WhereParameter for that column with the Equal operand and registers it against the
        ''' entity's QuerySource.
        ''' </summary>
        <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        	
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The tear-off is made once per clause. It is the only place where new
				' WhereParameter objects are created and registered.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
		
				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		<ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each read of a tear-off property creates and registers another WhereParameter, so
			''' reading Codigo_tctn here twice adds two conditions. The cached properties on
			''' WhereClause avoid this.
			''' </summary>
			Public ReadOnly Property [Codigo_tctn]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_tctn, Parameters.Codigo_tctn, WhereParameter.Operand.Equal)
					' Registration goes to the entity's shared Query object, together with the
					' table name from QuerySource. Nothing is stored on this clause object itself.
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [Descr_tctn]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_tctn, Parameters.Descr_tctn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [AtInat_tctn]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_tctn, Parameters.AtInat_tctn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [DataCad_tctn]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_tctn, Parameters.DataCad_tctn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [UsrCad_tctn]() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_tctn, Parameters.UsrCad_tctn, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		Public ReadOnly Property Codigo_tctn() As WhereParameter 
			Get
				' Cached form: the first read registers a condition through the tear-off, and
				' later reads return that same object. Each column therefore yields one condition
				' until WhereClauseReset runs.
				If _Codigo_tctn_W Is Nothing Then
					_Codigo_tctn_W = TearOff.Codigo_tctn
				End If
				Return _Codigo_tctn_W
			End Get
		End Property

		Public ReadOnly Property Descr_tctn() As WhereParameter 
			Get
				If _Descr_tctn_W Is Nothing Then
					_Descr_tctn_W = TearOff.Descr_tctn
				End If
				Return _Descr_tctn_W
			End Get
		End Property

		Public ReadOnly Property AtInat_tctn() As WhereParameter 
			Get
				If _AtInat_tctn_W Is Nothing Then
					_AtInat_tctn_W = TearOff.AtInat_tctn
				End If
				Return _AtInat_tctn_W
			End Get
		End Property

		Public ReadOnly Property DataCad_tctn() As WhereParameter 
			Get
				If _DataCad_tctn_W Is Nothing Then
					_DataCad_tctn_W = TearOff.DataCad_tctn
				End If
				Return _DataCad_tctn_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_tctn() As WhereParameter 
			Get
				If _UsrCad_tctn_W Is Nothing Then
					_UsrCad_tctn_W = TearOff.UsrCad_tctn
				End If
				Return _UsrCad_tctn_W
			End Get
		End Property

    ''' <summary>
    ''' The caches are cleared and Query is flushed together. Flushing alone would leave cached
    ''' properties returning parameters that are no longer registered, and clearing alone would
    ''' leave the old conditions in Query.
    ''' </summary>
    Public Sub WhereClauseReset()

        _Codigo_tctn_W = Nothing
        _Descr_tctn_W = Nothing
        _AtInat_tctn_W = Nothing
        _DataCad_tctn_W = Nothing
        _UsrCad_tctn_W = Nothing
            Me._entity.Query.FlushWhereParameters()

    End Sub
	
		Private _Codigo_tctn_W As WhereParameter = Nothing
		Private _Descr_tctn_W As WhereParameter = Nothing
		Private _AtInat_tctn_W As WhereParameter = Nothing
		Private _DataCad_tctn_W As WhereParameter = Nothing
		Private _UsrCad_tctn_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    Public ReadOnly Property Where() As WhereClause
        Get
            ' Created on first use and kept for the life of the entity, so cached where parameters
            ' survive between calls until WhereClauseReset.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

	Private _whereClause As WhereClause = Nothing

	#End Region	

	#Region "Aggregate Clause"
        ''' <summary>
        ''' Mirrors WhereClause for aggregate parameters: a tear-off read creates an
        ''' AggregateParameter for the column and adds it to Query, with no table name and no
        ''' operand.
        ''' </summary>
        <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        	
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If
		
				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<ComVisible(False)>
        Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property [Codigo_tctn]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_tctn, Parameters.Codigo_tctn)
					' Unlike a where parameter, this one is added to Query without QuerySource.
					' Each read adds one more.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [Descr_tctn]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_tctn, Parameters.Descr_tctn)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [AtInat_tctn]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_tctn, Parameters.AtInat_tctn)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [DataCad_tctn]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_tctn, Parameters.DataCad_tctn)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [UsrCad_tctn]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_tctn, Parameters.UsrCad_tctn)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property Codigo_tctn() As AggregateParameter 
			Get
				' Cached so that repeated reads of one column add a single aggregate parameter
				' until AggregateClauseReset runs.
				If _Codigo_tctn_W Is Nothing Then
					_Codigo_tctn_W = TearOff.Codigo_tctn
				End If
				Return _Codigo_tctn_W
			End Get
		End Property

		Public ReadOnly Property Descr_tctn() As AggregateParameter 
			Get
				If _Descr_tctn_W Is Nothing Then
					_Descr_tctn_W = TearOff.Descr_tctn
				End If
				Return _Descr_tctn_W
			End Get
		End Property

		Public ReadOnly Property AtInat_tctn() As AggregateParameter 
			Get
				If _AtInat_tctn_W Is Nothing Then
					_AtInat_tctn_W = TearOff.AtInat_tctn
				End If
				Return _AtInat_tctn_W
			End Get
		End Property

		Public ReadOnly Property DataCad_tctn() As AggregateParameter 
			Get
				If _DataCad_tctn_W Is Nothing Then
					_DataCad_tctn_W = TearOff.DataCad_tctn
				End If
				Return _DataCad_tctn_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_tctn() As AggregateParameter 
			Get
				If _UsrCad_tctn_W Is Nothing Then
					_UsrCad_tctn_W = TearOff.UsrCad_tctn
				End If
				Return _UsrCad_tctn_W
			End Get
		End Property

    ''' <summary>
    ''' Like WhereClauseReset, this drops the cached references and flushes the Query aggregate list
    ''' together, so neither side keeps stale entries.
    ''' </summary>
    Public Sub AggregateClauseReset()

        _Codigo_tctn_W = Nothing
        _Descr_tctn_W = Nothing
        _AtInat_tctn_W = Nothing
        _DataCad_tctn_W = Nothing
        _UsrCad_tctn_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

    End Sub
	
		Private _Codigo_tctn_W As AggregateParameter = Nothing
		Private _Descr_tctn_W As AggregateParameter = Nothing
		Private _AtInat_tctn_W As AggregateParameter = Nothing
		Private _DataCad_tctn_W As AggregateParameter = Nothing
		Private _UsrCad_tctn_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' One AggregateClause per entity, created on first use and reused afterwards.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

	Private _aggregateClause As AggregateClause = Nothing
	#End Region	

    ''' <summary>
    ''' Builds a positional INSERT from the parameters that CreateParameters appends. Each parameter
    ''' name, minus its @, becomes a bracketed column and adds one ? placeholder, so columns and
    ''' placeholders stay in the same order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        Dim sqlIntoClause As New System.Text.StringBuilder
        Dim sqlValuesClause As New System.Text.StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        For Each p As UAUADODB.Parameter In cmd.Parameters
        sqlIntoClause.Append("[")
            sqlIntoClause.Append(p.Name.Replace("@", ""))
            sqlIntoClause.Append("],")

            sqlValuesClause.Append("?,")

        Next

        ' ToString(0, Length - 1) drops the trailing comma. With the five parameters the text is
        ' INSERT INTO [TabCodigoTributacaoNacional]
        ' ([Codigo_tctn],[Descr_tctn],[AtInat_tctn],[DataCad_tctn],[UsrCad_tctn]) VALUES
        ' (?,?,?,?,?). CreateParameters always appends five, so neither builder is empty when
        ' trimmed.
        cmd.CommandText =
            String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource,
                          sqlIntoClause.ToString(0, sqlIntoClause.Length - 1),
                          sqlValuesClause.ToString(0, sqlValuesClause.Length - 1))

        Return cmd

    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' The base builds the UPDATE text from the same five parameters, in CreateParameters
        ' order.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlStr As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the key parameter is bound, matching the single column from GetPrimaryKeyFields. As
        ' in LoadByPrimaryKey, the text CriaDeclaracaoParametros produces for it goes before the
        ' DELETE statement.
        cmd.Parameters.Append(_TabCodigoTributacaoNacional.Parameters.Codigo_tctn)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey()


        Return cmd


    End Function

    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)


    	' This order fixes the column order in the INSERT and the parameter order GetSQLUpdate
    	' receives. A column appended to the table must also be appended here before the insert
    	' and update commands will write it.
    	cmd.Parameters.Append(_TabCodigoTributacaoNacional.Parameters.Codigo_tctn)
    	cmd.Parameters.Append(_TabCodigoTributacaoNacional.Parameters.Descr_tctn)
    	cmd.Parameters.Append(_TabCodigoTributacaoNacional.Parameters.AtInat_tctn)
    	cmd.Parameters.Append(_TabCodigoTributacaoNacional.Parameters.DataCad_tctn)
    	cmd.Parameters.Append(_TabCodigoTributacaoNacional.Parameters.UsrCad_tctn)


    End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Single-column key. It names the same column as the parameter bound in LoadByPrimaryKey
		' and GetDeleteCommand.
		Return new string() {"Codigo_tctn"}
	End Function

	''' <summary>
	''' Positions the cursor by zero-based row index, with the first row at 0. An index of 0 or
	''' below rewinds to the first row. An index of RowCount or more moves to the last row and
	''' leaves the cursor there. Index 3 rewinds and then moves forward three times, landing on the
	''' fourth row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)


		Dim i As Integer
		If Index >= Me.RowCount Then

			Me.Rewind()

			' For Index 5 with RowCount 3, the loop runs for i = 0 and 1, making two MoveNext
			' calls and ending on the third row. With RowCount 0, any Index takes this branch and
			' the loop does not run.
			For i = 0 To Me.RowCount -2

				Me.MoveNext()

			Next

		ElseIf Index <= 0 Then

			Me.Rewind()

		Else

			Me.Rewind()

			For i = 0 To Index -1

				Me.MoveNext()

			Next

		End If

	End Sub

	#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter. Its column properties and AddJoinCondition add conditions to that
    ''' parameter's dictionary, while AddResultColumn and ClearResultColumn edit the columns taken
    ''' from the joined table.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)

            Me._joinparameter = JParameter

        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is given the JoinParameter itself, not this clause, so the
                    ' conditions it creates land in the same dictionary that AddJoinCondition
                    ' uses.
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn (ByVal ColumnName As String)

            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn ()

            _joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        Protected Sub ClearJoinConditions()

            ' Empties the shared condition dictionary and the cached conditions together. A later
            ' property read then builds and registers a fresh condition instead of returning one
            ' that was removed.
            _joinparameter.JoinConditions.Clear()
            _Codigo_tctn_J = Nothing
            _Descr_tctn_J = Nothing
            _AtInat_tctn_J = Nothing
            _DataCad_tctn_J = Nothing
            _UsrCad_tctn_J = Nothing

        End Sub


        '*************************************************************************************
        'AddJoinCondition
        '*************************************************************************************
        Public Function AddJoinCondition(
                ByVal FromJoinClause As JoinClause,
                ByVal ColumnParameter As UAUADODB.Parameter,
                Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

          Dim condition As JoinCondition
          Dim key As String

          ' With no source clause the key is the bare column name; otherwise it is
          ' [alias].[column]. For a FromJoinClause with alias T2 and parameter @Codigo_tctn, the
          ' key is [T2].[Codigo_tctn]. The bare form is the key the tear-off properties use, so
          ' they and this method can return the same condition.
          If FromJoinClause Is Nothing Then
              key = ColumnParameter.Name.Replace("@", "")
          Else
              key =  "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
          End If

          ' A key that is already present returns the stored condition unchanged. The Operand
          ' passed on this call is then ignored, and no duplicate is added.
          If _joinparameter.JoinConditions.ContainsKey(key) Then
              condition = _joinparameter.JoinConditions.Item(key)
          Else
              ' The condition is built with the given operand.
              condition = New Talledex.UAU.DAL.JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
              _joinparameter.AddJoinCondition(condition)
          End If

          Return condition

        End Function

        Public ReadOnly Property [Codigo_tctn]() As JoinCondition
            Get
               ' Cached per JoinClause object. JoinsProxy builds a new JoinClause on each lookup,
               ' so this cache only spans reads on one wrapper, but the tear-off still finds the
               ' existing condition by key.
               If _Codigo_tctn_J Is Nothing Then
                  _Codigo_tctn_J = TearOff.Codigo_tctn
               End If
               Return _Codigo_tctn_J
            End Get
        End Property

        Public ReadOnly Property [Descr_tctn]() As JoinCondition
            Get
               If _Descr_tctn_J Is Nothing Then
                  _Descr_tctn_J = TearOff.Descr_tctn
               End If
               Return _Descr_tctn_J
            End Get
        End Property

        Public ReadOnly Property [AtInat_tctn]() As JoinCondition
            Get
               If _AtInat_tctn_J Is Nothing Then
                  _AtInat_tctn_J = TearOff.AtInat_tctn
               End If
               Return _AtInat_tctn_J
            End Get
        End Property

        Public ReadOnly Property [DataCad_tctn]() As JoinCondition
            Get
               If _DataCad_tctn_J Is Nothing Then
                  _DataCad_tctn_J = TearOff.DataCad_tctn
               End If
               Return _DataCad_tctn_J
            End Get
        End Property

        Public ReadOnly Property [UsrCad_tctn]() As JoinCondition
            Get
               If _UsrCad_tctn_J Is Nothing Then
                  _UsrCad_tctn_J = TearOff.UsrCad_tctn
               End If
               Return _UsrCad_tctn_J
            End Get
        End Property


		#Region "JoinParameter TearOff's"
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property [Codigo_tctn]() As JoinCondition
                Get
                    Dim where As JoinCondition

                    ' Looks up by column name first, so repeated reads, even through different
                    ' wrappers over the same JoinParameter, return one condition. A new condition
                    ' uses Equal and passes the table name as its last argument.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Codigo_tctn) Then
                        where = _clause.JoinConditions.Item(ColumnNames.Codigo_tctn)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Codigo_tctn, Parameters.Codigo_tctn, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "TabCodigoTributacaoNacional")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property [Descr_tctn]() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descr_tctn) Then
                        where = _clause.JoinConditions.Item(ColumnNames.Descr_tctn)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Descr_tctn, Parameters.Descr_tctn, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "TabCodigoTributacaoNacional")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property [AtInat_tctn]() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_tctn) Then
                        where = _clause.JoinConditions.Item(ColumnNames.AtInat_tctn)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.AtInat_tctn, Parameters.AtInat_tctn, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "TabCodigoTributacaoNacional")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property [DataCad_tctn]() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_tctn) Then
                        where = _clause.JoinConditions.Item(ColumnNames.DataCad_tctn)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataCad_tctn, Parameters.DataCad_tctn, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "TabCodigoTributacaoNacional")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property [UsrCad_tctn]() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_tctn) Then
                        where = _clause.JoinConditions.Item(ColumnNames.UsrCad_tctn)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrCad_tctn, Parameters.UsrCad_tctn, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "TabCodigoTributacaoNacional")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class
		#End Region	

		Private _Codigo_tctn_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Descr_tctn_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _AtInat_tctn_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataCad_tctn_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrCad_tctn_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class


  		
	<ComVisible(False)>
  	Public Class JoinsProxy
  		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get

				
                ' Returns Nothing for an alias that is not in the list. Otherwise it returns a new
                ' JoinClause around the stored JoinParameter, so lasting state lives in the
                ' JoinParameter and not in the wrapper.
                If MyBase.Contains(JoinedAlias) Then

                    Return New JoinClause(MyBase.Item(JoinedAlias))

                End If

                Return Nothing
				

			End Get
		End Property
	
  	End Class


  	
  	Private _joins As JoinsProxy = Nothing

  	Public ReadOnly Property Joins As JoinsProxy
  		Get
  			' SetJoins is called only when the proxy is first created, so Query and this property
  			' keep referring to the same list for the life of the entity.
  			If Me._joins Is Nothing Then
  				Me._joins = New JoinsProxy()
				MyBase.Query.SetJoins(Me._joins)
  			End If
  			Return Me._joins
  		End Get
  	End Property

  	

#End Region 	

    Private Sub ValidaDados(ByVal objTabCodigoTributacaoNacionalInfo As TabCodigoTributacaoNacionalInfo)


        ' A bare Throw rethrows with the original stack trace; the Try adds no handling of its
        ' own.
        Try

            Me.ValidaDadosNotNull(objTabCodigoTributacaoNacionalInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Codigo_tctn As String)

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objTabCodigoTributacaoNacionalInfo As TabCodigoTributacaoNacionalInfo)

        ' Collects every missing required field before throwing, each name followed by a comma.
        ' With Codigo_tctn and UsrCad_tctn missing, the list is "Codigo_tctn,UsrCad_tctn,".
        ' AtInat_tctn is a Byte and is not checked.
        Dim strCampos As String = ""

        Try

            If objTabCodigoTributacaoNacionalInfo.Codigo_tctn Is Nothing Then
                strCampos &= "Codigo_tctn,"
            End If
            If objTabCodigoTributacaoNacionalInfo.Descr_tctn Is Nothing Then
                strCampos &= "Descr_tctn,"
            End If
            ' DataCad_tctn cannot be Nothing, so a value equal to the one this CDate call produces
            ' counts as not filled in.
            If objTabCodigoTributacaoNacionalInfo.DataCad_tctn = CDate("#12:00:00 AM#") Then
                strCampos &= "DataCad_tctn,"
            End If
            If objTabCodigoTributacaoNacionalInfo.UsrCad_tctn Is Nothing Then
                strCampos &= "UsrCad_tctn,"
            End If

            If strCampos <> "" Then
                ' Nothing is thrown when every checked field is present. The first argument is
                ' empty and the second carries the collected names.
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Overloads Sub AddNew(ByVal objTabCodigoTributacaoNacionalInfo As TabCodigoTributacaoNacionalInfo)

        Try

            ' Validation runs first, so invalid input changes no row. After that, a loaded row
            ' with the same key is reused if one exists, and a row is appended otherwise. The five
            ' assignments then overwrite the current row in either case, and with no rows loaded
            ' the method appends without searching.
            ValidaDados(objTabCodigoTributacaoNacionalInfo)

            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objTabCodigoTributacaoNacionalInfo)
                ' Relies on FindByPrimaryKey leaving DefaultView at EOF when no loaded row has the
                ' key. Otherwise the cursor sits on the match, and that row gets overwritten.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Me.Codigo_tctn = objTabCodigoTributacaoNacionalInfo.Codigo_tctn
            Me.Descr_tctn = objTabCodigoTributacaoNacionalInfo.Descr_tctn
            Me.AtInat_tctn = objTabCodigoTributacaoNacionalInfo.AtInat_tctn
            Me.DataCad_tctn = objTabCodigoTributacaoNacionalInfo.DataCad_tctn
            Me.UsrCad_tctn = objTabCodigoTributacaoNacionalInfo.UsrCad_tctn

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Overloads Sub Insert(ByVal objTabCodigoTributacaoNacionalInfo As TabCodigoTributacaoNacionalInfo)

        Try

            ValidaDados(objTabCodigoTributacaoNacionalInfo)
            ' Validation comes before the base call, so data that fails it never reaches
            ' MyBase.Insert. Alter follows the same order with MyBase.Alter.
            MyBase.Insert(objTabCodigoTributacaoNacionalInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Overloads Sub Alter(ByVal objTabCodigoTributacaoNacionalInfo As TabCodigoTributacaoNacionalInfo)

        Try

            ValidaDados(objTabCodigoTributacaoNacionalInfo)
            MyBase.Alter(objTabCodigoTributacaoNacionalInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Overloads Sub Delete(ByVal Codigo_tctn As String)

        Try

            ValidaDELETE(Codigo_tctn)

            ' Only the key is set on the Info object; the other overload reads nothing else from
            ' it.
            Dim objTabCodigoTributacaoNacionalInfo As New TabCodigoTributacaoNacionalInfo()
            objTabCodigoTributacaoNacionalInfo.Codigo_tctn = Codigo_tctn

            Delete(objTabCodigoTributacaoNacionalInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Overloads Sub Delete(ByVal objTabCodigoTributacaoNacionalInfo As TabCodigoTributacaoNacionalInfo)

        Dim objTabCodigoTributacaoNacional As New TabCodigoTributacaoNacional()

        Try

            ValidaDELETE(objTabCodigoTributacaoNacionalInfo.Codigo_tctn)

            ' The base delete runs first. The remaining steps remove the row with the same key
            ' from the loaded set, and only when rows are loaded.
            MyBase.Delete(objTabCodigoTributacaoNacionalInfo)

            If MyBase.RowCount <> 0 Then

                ' Position and filter are saved because FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro puts them back after the local row is removed, whether or
                ' not a match was found.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim objInfoBusca As New TabCodigoTributacaoNacionalInfo()
                objInfoBusca.Codigo_tctn = objTabCodigoTributacaoNacionalInfo.Codigo_tctn

                MyBase.FindByPrimaryKey(objInfoBusca)

                If Not Me.DefaultView.EOF Then
                    ' Delete followed by AcceptChanges, both on the current row only, takes just
                    ' the matched row out of the loaded view. When no row matched, the view is
                    ' left as it was.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Function GetInfoData() As TabCodigoTributacaoNacionalInfo

        Dim objTabCodigoTributacaoNacionalInfo As New TabCodigoTributacaoNacionalInfo()

        ' At EOF or BOF, for example on an empty set, this returns an Info object with none of its
        ' fields copied instead of Nothing. Callers therefore cannot tell from the returned
        ' reference alone whether a row was read.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objTabCodigoTributacaoNacionalInfo.Codigo_tctn = Me.Codigo_tctn
            objTabCodigoTributacaoNacionalInfo.Descr_tctn = Me.Descr_tctn
            objTabCodigoTributacaoNacionalInfo.AtInat_tctn = Me.AtInat_tctn
            objTabCodigoTributacaoNacionalInfo.DataCad_tctn = Me.DataCad_tctn
            objTabCodigoTributacaoNacionalInfo.UsrCad_tctn = Me.UsrCad_tctn
        End If

        Return objTabCodigoTributacaoNacionalInfo

    End Function

End Class
