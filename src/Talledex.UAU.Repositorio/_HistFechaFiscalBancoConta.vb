' Maps one database table to a row-oriented entity built on SqlClientEntity. Typed and string
' properties read and write columns of the current recordset row through the base GetField
' helpers, while Where, Aggregate and Joins collect query criteria on the entity's shared Query
' object. The nested Parameters class defines each column's parameter name, SQL type and size, and
' the where, aggregate and join conditions, the key load and the insert, update and delete
' commands all take their parameters from it. CreateParameters fixes the positional order that the
' insert command depends on, with the identity key appended last. The public Insert, Alter and
' AddNew methods validate an info object before passing it to the base class or copying it into
' the current row, and Delete keeps a loaded recordset in step with the database.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports UAUADODB
#Region "Namespaces"

Imports System
Imports System.Data
Imports System.Text

#End Region

''' <summary>
''' _HistFechaFiscalBancoConta business entity base class.
''' </summary>
Public MustInherit Class _HistFechaFiscalBancoConta
	Inherits SqlClientEntity

	''' <summary>
	''' Every SQL statement in this class takes its table name from QuerySource.
	''' </summary>
	Public Sub New() 
		' The table name is assigned here, before any load, command or clause can run. The
		' tear-off where properties also pass it to AddWhereParemeter as the table that owns each
		' condition, so changing it later affects conditions registered after the change.
		Me.QuerySource = "HistFechaFiscalBancoConta"
	End Sub

    ''' <summary>
    ''' The override only forwards to the base, so adding a blank row behaves exactly as in the base
    ''' entity. The info-object overload in the public interface also ends in MyBase.AddNew when it
    ''' needs a new row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
    ''' <summary>
    ''' No parameters are passed, so every row of the table is loaded.
    ''' </summary>
    Overloads Public Function LoadAll() As Boolean

        ' Nothing is passed rather than an empty dictionary, so the base receives no parameter
        ' collection at all for this unfiltered query.
        Dim listParameters As ListDictionary = Nothing

        ' Unlike LoadByPrimaryKey, this query does not wrap the table name in brackets. The
        ' Boolean from the base load is returned unchanged, so the meaning of False comes from
        ' LoadFromSql.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The query is built in three parts. The parameter declaration comes first, then the SELECT,
    ''' then the primary-key condition appended in the LoadFromSql call. The condition's
    ''' placeholders are filled from listParameters, whose only entry is the key.
    ''' </summary>
    Overloads Public Overridable Function LoadByPrimaryKey(ByVal NumHist_hffbc As Int32) As Boolean

        Dim listParameters As ListDictionary = New ListDictionary()
        Dim wherePk As String = ""

        ' The dictionary key is a freshly built parameter object from the factory, and the value
        ' is the number to match. For example, LoadByPrimaryKey(42) stores one entry that pairs
        ' @NumHist_hffbc with 42.
        listParameters.Add(_HistFechaFiscalBancoConta.Parameters.NumHist_hffbc, NumHist_hffbc)

        ' This declaration text is generated from the same listParameters that later supplies the
        ' values, so names and types match.
        Dim sqlAntes = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)

        ' The declaration text is placed ahead of the SELECT, so the statement declares the
        ' parameter before the condition text refers to it.
        Dim sql As String = sqlAntes + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePk

        ' wherePk is concatenated only in the LoadFromSql call below. The text assigned to sql
        ' above ends at "WHERE ".
        wherePk = MyBase.GetWherePrimaryKey()

        ' The base method runs the combined text with the values from listParameters. Its Boolean
        ' is returned as is, in the same way as LoadAll.
        Return MyBase.LoadFromSql(sql + wherePk, listParameters, CommandTypeEnum.adCmdText)
    End Function


#Region " ColumnNamesCOM - View This Class only if using Classic COM"
''' <summary>
''' Using this function, you can get column names in string format.
''' </summary>
''' <remarks>
''' Dim dt As new UAUData. ...
''' dt.Where.ColumnName.Operator (=, <, >, value ..)
''' </remarks>
Public Function ColumnNamesCOM() As HistFechaFiscalBancoContaColumnNames
	' A Static local in an instance method is kept per instance, so each entity builds this helper
	' once.
	Static uw As HistFechaFiscalBancoContaColumnNames
	If (uw Is Nothing) Then
		uw = New HistFechaFiscalBancoContaColumnNames()
	End If

	Return uw
End Function
#End Region

#Region "Properties"


''' <summary>
''' The typed properties give no way to tell a database null from a value. Use IsColumnNull or the
''' s_ properties for that.
''' </summary>
Public Overridable Property NumHist_hffbc As Int32
    Get
        ' The getter and the setter pass the same holder and column name to GetField, so a read
        ' and a write of this property address the same field of the current row. The Int32 type
        ' matches the Int parameter defined in Parameters.
        Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumHist_hffbc, ColumnNames.NumHist_hffbc))
    End Get
    Set(ByVal Value As Int32)
        MyBase.SetInteger(MyBase.GetField(Me.fields.NumHist_hffbc, ColumnNames.NumHist_hffbc), Value)
    End Set
End Property
''' <summary>
''' Int16 matches the SmallInt parameter in Parameters, so only values from -32768 to 32767 can be
''' held here.
''' </summary>
Public Overridable Property Empresa_hffbc As Int16
    Get
        Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_hffbc, ColumnNames.Empresa_hffbc))
    End Get
    Set(ByVal Value As Int16)
        MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_hffbc, ColumnNames.Empresa_hffbc), Value)
    End Set
End Property
''' <summary>
''' Same Int16 and SmallInt pairing as Empresa_hffbc. A change of column type has to be made here,
''' in the s_ property and in Parameters together.
''' </summary>
Public Overridable Property NumBanco_hffbc As Int16
    Get
        Return MyBase.GetShort(MyBase.GetField(Me.fields.NumBanco_hffbc, ColumnNames.NumBanco_hffbc))
    End Get
    Set(ByVal Value As Int16)
        MyBase.SetShort(MyBase.GetField(Me.fields.NumBanco_hffbc, ColumnNames.NumBanco_hffbc), Value)
    End Set
End Property
''' <summary>
''' Byte matches the TinyInt parameter in Parameters, so the range is 0 to 255.
''' </summary>
Public Overridable Property TipoFef_hffbc As Byte
    Get
        Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoFef_hffbc, ColumnNames.TipoFef_hffbc))
    End Get
    Set(ByVal Value As Byte)
        MyBase.SetByte(MyBase.GetField(Me.fields.TipoFef_hffbc, ColumnNames.TipoFef_hffbc), Value)
    End Set
End Property
''' <summary>
''' DateTime matches the DateTime SQL type declared in Parameters. ValidaDadosNotNull checks this
''' field before it is written through AddNew.
''' </summary>
Public Overridable Property Data_hffbc As DateTime
    Get
        Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Data_hffbc, ColumnNames.Data_hffbc))
    End Get
    Set(ByVal Value As DateTime)
        MyBase.SetDateTime(MyBase.GetField(Me.fields.Data_hffbc, ColumnNames.Data_hffbc), Value)
    End Set
End Property
''' <summary>
''' Another Byte column paired with TinyInt, with the same 0 to 255 range as TipoFef_hffbc.
''' </summary>
Public Overridable Property ContabilSocietario_hffbc As Byte
    Get
        Return MyBase.GetByte(MyBase.GetField(Me.fields.ContabilSocietario_hffbc, ColumnNames.ContabilSocietario_hffbc))
    End Get
    Set(ByVal Value As Byte)
        MyBase.SetByte(MyBase.GetField(Me.fields.ContabilSocietario_hffbc, ColumnNames.ContabilSocietario_hffbc), Value)
    End Set
End Property
''' <summary>
''' The matching parameter in Parameters is VarChar with size 8. AddNew and GetInfoData are the only
''' places here that treat this column's null specially.
''' </summary>
Public Overridable Property UsrCad_hffbc As String
    Get
        Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_hffbc, ColumnNames.UsrCad_hffbc))
    End Get
    Set(ByVal Value As String)
        MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_hffbc, ColumnNames.UsrCad_hffbc), Value)
    End Set
End Property
''' <summary>
''' The second DateTime column. Like Data_hffbc, it is part of the not-null validation.
''' </summary>
Public Overridable Property DataAlt_hffbc As DateTime
    Get
        Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_hffbc, ColumnNames.DataAlt_hffbc))
    End Get
    Set(ByVal Value As DateTime)
        MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_hffbc, ColumnNames.DataAlt_hffbc), Value)
    End Set
End Property
''' <summary>
''' A Byte column paired with TinyInt in Parameters.
''' </summary>
Public Overridable Property Status_hffbc As Byte
    Get
        Return MyBase.GetByte(MyBase.GetField(Me.fields.Status_hffbc, ColumnNames.Status_hffbc))
    End Get
    Set(ByVal Value As Byte)
        MyBase.SetByte(MyBase.GetField(Me.fields.Status_hffbc, ColumnNames.Status_hffbc), Value)
    End Set
End Property
''' <summary>
''' The matching parameter is VarChar with size 20. ValidaDadosNotNull rejects an info object whose
''' Conta_hffbc is Nothing.
''' </summary>
Public Overridable Property Conta_hffbc As String
    Get
        Return MyBase.GetString(MyBase.GetField(Me.fields.Conta_hffbc, ColumnNames.Conta_hffbc))
    End Get
    Set(ByVal Value As String)
        MyBase.SetString(MyBase.GetField(Me.fields.Conta_hffbc, ColumnNames.Conta_hffbc), Value)
    End Set
End Property

        ''' <summary>
        ''' These string views map a database null to String.Empty and back. Because of that, an
        ''' empty string cannot be stored as a value through them, and setting "" always writes
        ''' null. The column literals passed to IsColumnNull must match ColumnNames.
        ''' </summary>
        Public Overridable Property s_NumHist_hffbc As String
            Get
                If Me.IsColumnNull("NumHist_hffbc") Then
                    Return String.Empty
                Else
                    ' Reached only when the column holds a value. The helper turns the stored
                    ' integer into text, so the result is never the empty string that stands for
                    ' null.
                    Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumHist_hffbc, ColumnNames.NumHist_hffbc))
                End If
            End Get
            Set(Value As String)
                ' A non-empty value is converted and stored through the typed property, so
                ' conversion and range rules come from the Set...AsString helper and the
                ' property's type.
                If String.Empty = value Then
                    Me.SetColumnNull("NumHist_hffbc")
                Else
                    Me.NumHist_hffbc = MyBase.SetIntegerAsString(Value)
                End If
            End Set
        End Property


        Public Overridable Property s_Empresa_hffbc As String
            Get
                If Me.IsColumnNull("Empresa_hffbc") Then
                    Return String.Empty
                Else
                    Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_hffbc, ColumnNames.Empresa_hffbc))
                End If
            End Get
            Set(Value As String)
                ' For example, setting "12" converts the text and stores 12 through Empresa_hffbc.
                ' Setting "" makes the column null, and reading the property back then gives ""
                ' again.
                If String.Empty = value Then
                    Me.SetColumnNull("Empresa_hffbc")
                Else
                    Me.Empresa_hffbc = MyBase.SetShortAsString(Value)
                End If
            End Set
        End Property


        Public Overridable Property s_NumBanco_hffbc As String
            Get
                If Me.IsColumnNull("NumBanco_hffbc") Then
                    Return String.Empty
                Else
                    Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumBanco_hffbc, ColumnNames.NumBanco_hffbc))
                End If
            End Get
            Set(Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("NumBanco_hffbc")
                Else
                    ' Conversion and range checks come from SetShortAsString and the Int16
                    ' property. Text outside the Int16 range cannot be stored through this path.
                    Me.NumBanco_hffbc = MyBase.SetShortAsString(Value)
                End If
            End Set
        End Property


        Public Overridable Property s_TipoFef_hffbc As String
            Get
                If Me.IsColumnNull("TipoFef_hffbc") Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoFef_hffbc, ColumnNames.TipoFef_hffbc))
                End If
            End Get
            Set(Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("TipoFef_hffbc")
                Else
                    ' The converted value must fit the Byte property, so text outside 0 to 255
                    ' cannot be stored.
                    Me.TipoFef_hffbc = MyBase.SetByteAsString(Value)
                End If
            End Set
        End Property


        Public Overridable Property s_Data_hffbc As String
            Get
                If Me.IsColumnNull("Data_hffbc") Then
                    Return String.Empty
                Else
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Data_hffbc, ColumnNames.Data_hffbc))
                End If
            End Get
            Set(Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("Data_hffbc")
                Else
                    ' How the text is read as a date is decided by SetDateTimeAsString. This
                    ' property only chooses between storing null and storing the converted value.
                    Me.Data_hffbc = MyBase.SetDateTimeAsString(Value)
                End If
            End Set
        End Property


        Public Overridable Property s_ContabilSocietario_hffbc As String
            Get
                If Me.IsColumnNull("ContabilSocietario_hffbc") Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.ContabilSocietario_hffbc, ColumnNames.ContabilSocietario_hffbc))
                End If
            End Get
            Set(Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("ContabilSocietario_hffbc")
                Else
                    Me.ContabilSocietario_hffbc = MyBase.SetByteAsString(Value)
                End If
            End Set
        End Property


        Public Overridable Property s_UsrCad_hffbc As String
            Get
                If Me.IsColumnNull("UsrCad_hffbc") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_hffbc, ColumnNames.UsrCad_hffbc))
                End If
            End Get
            Set(Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("UsrCad_hffbc")
                Else
                    ' For text columns the only special case is the exact empty string. A string
                    ' of spaces is not equal to String.Empty, so it is stored as a value and not
                    ' as null.
                    Me.UsrCad_hffbc = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property


        Public Overridable Property s_DataAlt_hffbc As String
            Get
                If Me.IsColumnNull("DataAlt_hffbc") Then
                    Return String.Empty
                Else
                    Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_hffbc, ColumnNames.DataAlt_hffbc))
                End If
            End Get
            Set(Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("DataAlt_hffbc")
                Else
                    Me.DataAlt_hffbc = MyBase.SetDateTimeAsString(Value)
                End If
            End Set
        End Property


        Public Overridable Property s_Status_hffbc As String
            Get
                If Me.IsColumnNull("Status_hffbc") Then
                    Return String.Empty
                Else
                    Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Status_hffbc, ColumnNames.Status_hffbc))
                End If
            End Get
            Set(Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("Status_hffbc")
                Else
                    ' The same null rule as the other s_ setters. Only "" writes null, and any
                    ' other text goes through the Byte conversion.
                    Me.Status_hffbc = MyBase.SetByteAsString(Value)
                End If
            End Set
        End Property


        Public Overridable Property s_Conta_hffbc As String
            Get
                If Me.IsColumnNull("Conta_hffbc") Then
                    Return String.Empty
                Else
                    Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Conta_hffbc, ColumnNames.Conta_hffbc))
                End If
            End Get
            Set(Value As String)
                If String.Empty = value Then
                    Me.SetColumnNull("Conta_hffbc")
                Else
                    ' A non-empty string is passed through SetStringAsString and then stored
                    ' through Conta_hffbc, whose parameter allows at most 20 characters.
                    Me.Conta_hffbc = MyBase.SetStringAsString(Value)
                End If
            End Set
        End Property


        ''' <summary>
        ''' The clause is created on first use and reused afterwards, so conditions added through it
        ''' accumulate until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Where() As WhereClause
            Get
                If _whereClause Is Nothing Then
                    ' The clause keeps a reference to this entity so that its properties can reach
                    ' Me.Query and Me.QuerySource when they register conditions.
                    _whereClause = New WhereClause(Me)
                End If

                Return _whereClause
            End Get
        End Property

        ''' <summary>
        ''' The clause is created on first use and reused afterwards, so aggregates accumulate until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Aggregate() As AggregateClause
            Get
                If _aggregateClause Is Nothing Then
                    ' The aggregate clause is built from the same entity, so its registrations go
                    ' to the same Query as the where conditions.
                    _aggregateClause = New AggregateClause(Me)
                End If

                Return _aggregateClause
            End Get
        End Property

#End Region

#Region "Where Clause"
	''' <summary>
	''' Offers two routes to a column condition. The TearOff properties register a new
	''' WhereParameter on every read, while the cached properties below register once per column
	''' until WhereClauseReset. Both routes end in the owning entity's Query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created on first use and reused afterwards. The tear-off holds no per-column state, so
		''' reusing it only saves allocations, and each of its property reads still registers a new
		''' condition.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			''' <summary>
			''' The tear-off keeps its parent clause so that it can reach the clause's private
			''' _entity. A nested class may read private members of the class that contains it.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Each read of a tear-off property registers a new WhereParameter with the query.
			''' Reading one twice adds two conditions on the same column. Use the cached properties
			''' of WhereClause to get one condition per column.
			''' </summary>
			Public ReadOnly Property NumHist_hffbc() As WhereParameter
				Get
					' Each tear-off condition starts with the Equal operand and a fresh parameter
					' from Parameters. It is registered under QuerySource as the table before it
					' is returned to the caller.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumHist_hffbc, Parameters.NumHist_hffbc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			''' <summary>
			''' Same pattern as NumHist_hffbc. The three arguments must name the same column, or the
			''' condition would compare one column using another column's parameter type.
			''' </summary>
			Public ReadOnly Property Empresa_hffbc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_hffbc, Parameters.Empresa_hffbc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property NumBanco_hffbc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumBanco_hffbc, Parameters.NumBanco_hffbc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property TipoFef_hffbc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.TipoFef_hffbc, Parameters.TipoFef_hffbc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Data_hffbc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Data_hffbc, Parameters.Data_hffbc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property ContabilSocietario_hffbc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ContabilSocietario_hffbc, Parameters.ContabilSocietario_hffbc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property UsrCad_hffbc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrCad_hffbc, Parameters.UsrCad_hffbc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DataAlt_hffbc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataAlt_hffbc, Parameters.DataAlt_hffbc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Status_hffbc() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Status_hffbc, Parameters.Status_hffbc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Conta_hffbc() As WhereParameter
				Get
					' For the text columns, the parameter carries the VarChar size from
					' Parameters, here 20.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Conta_hffbc, Parameters.Conta_hffbc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	
		#Region "Where Clauses"		

		''' <summary>
		''' Both steps are needed. Clearing the cached fields alone would leave the old conditions
		''' in the query. Flushing alone would leave stale cached parameters that are no longer part
		''' of the query, so later filters set on them would have no effect.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumHist_hffbc_W = Nothing
			_Empresa_hffbc_W = Nothing
			_NumBanco_hffbc_W = Nothing
			_TipoFef_hffbc_W = Nothing
			_Data_hffbc_W = Nothing
			_ContabilSocietario_hffbc_W = Nothing
			_UsrCad_hffbc_W = Nothing
			_DataAlt_hffbc_W = Nothing
			_Status_hffbc_W = Nothing
			_Conta_hffbc_W = Nothing

			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The cached condition for this column. It stays Nothing until the first read of the
		''' property below.
		''' </summary>
		Private _NumHist_hffbc_W As WhereParameter = Nothing
		''' <summary>
		''' The first read creates and registers the condition. Later reads return the same object,
		''' so setting its value again replaces the filter rather than adding a second one. The
		''' cache lasts until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property NumHist_hffbc() As WhereParameter 
			Get
				If _NumHist_hffbc_W Is Nothing Then
					' The tear-off registers the condition as a side effect, so this cache should
					' be filled only from here. Reading TearOff.NumHist_hffbc directly as well
					' would add a second condition on the same column.
					_NumHist_hffbc_W = TearOff.NumHist_hffbc
				End If
				Return _NumHist_hffbc_W
			End Get
		End Property

		Private _Empresa_hffbc_W As WhereParameter = Nothing
		Public ReadOnly Property Empresa_hffbc() As WhereParameter 
			Get
				If _Empresa_hffbc_W Is Nothing Then
					' Same caching pattern as NumHist_hffbc. The first read registers one Equal
					' condition, and later reads reuse it.
					_Empresa_hffbc_W = TearOff.Empresa_hffbc
				End If
				Return _Empresa_hffbc_W
			End Get
		End Property

		Private _NumBanco_hffbc_W As WhereParameter = Nothing
		Public ReadOnly Property NumBanco_hffbc() As WhereParameter 
			Get
				If _NumBanco_hffbc_W Is Nothing Then
					_NumBanco_hffbc_W = TearOff.NumBanco_hffbc
				End If
				Return _NumBanco_hffbc_W
			End Get
		End Property

		Private _TipoFef_hffbc_W As WhereParameter = Nothing
		Public ReadOnly Property TipoFef_hffbc() As WhereParameter 
			Get
				If _TipoFef_hffbc_W Is Nothing Then
					_TipoFef_hffbc_W = TearOff.TipoFef_hffbc
				End If
				Return _TipoFef_hffbc_W
			End Get
		End Property

		Private _Data_hffbc_W As WhereParameter = Nothing
		Public ReadOnly Property Data_hffbc() As WhereParameter 
			Get
				If _Data_hffbc_W Is Nothing Then
					_Data_hffbc_W = TearOff.Data_hffbc
				End If
				Return _Data_hffbc_W
			End Get
		End Property

		Private _ContabilSocietario_hffbc_W As WhereParameter = Nothing
		Public ReadOnly Property ContabilSocietario_hffbc() As WhereParameter 
			Get
				If _ContabilSocietario_hffbc_W Is Nothing Then
					_ContabilSocietario_hffbc_W = TearOff.ContabilSocietario_hffbc
				End If
				Return _ContabilSocietario_hffbc_W
			End Get
		End Property

		Private _UsrCad_hffbc_W As WhereParameter = Nothing
		Public ReadOnly Property UsrCad_hffbc() As WhereParameter 
			Get
				If _UsrCad_hffbc_W Is Nothing Then
					_UsrCad_hffbc_W = TearOff.UsrCad_hffbc
				End If
				Return _UsrCad_hffbc_W
			End Get
		End Property

		Private _DataAlt_hffbc_W As WhereParameter = Nothing
		Public ReadOnly Property DataAlt_hffbc() As WhereParameter 
			Get
				If _DataAlt_hffbc_W Is Nothing Then
					_DataAlt_hffbc_W = TearOff.DataAlt_hffbc
				End If
				Return _DataAlt_hffbc_W
			End Get
		End Property

		Private _Status_hffbc_W As WhereParameter = Nothing
		Public ReadOnly Property Status_hffbc() As WhereParameter 
			Get
				If _Status_hffbc_W Is Nothing Then
					_Status_hffbc_W = TearOff.Status_hffbc
				End If
				Return _Status_hffbc_W
			End Get
		End Property

		Private _Conta_hffbc_W As WhereParameter = Nothing
		Public ReadOnly Property Conta_hffbc() As WhereParameter 
			Get
				If _Conta_hffbc_W Is Nothing Then
					_Conta_hffbc_W = TearOff.Conta_hffbc
				End If
				Return _Conta_hffbc_W
			End Get
		End Property

		''' <summary>
		''' Set once in the constructor. Every registration and the reset flush go through this
		''' entity's Query, so a clause only affects the entity that created it.
		''' </summary>
		Private _entity As BusinessEntity
		#End Region	

	End Class
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregates. Tear-off reads register a new AggregateParameter each
	''' time, and the cached properties register one per column until AggregateClauseReset. Unlike
	''' where conditions, aggregates are added to the Query without a table name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    ' Built on first use. Like the where tear-off, it keeps no per-column state of
                    ' its own.
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public class TearOffAggregateParameter

            ''' <summary>
            ''' Holds the parent clause so that the properties can reach its private _entity and,
            ''' through it, the Query.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
	
		''' <summary>
		''' As with the where tear-off, each read adds another AggregateParameter to the query.
		''' </summary>
		Public ReadOnly Property NumHist_hffbc() As AggregateParameter
			Get
				' An aggregate carries only the column name and a fresh parameter. No operand or
				' table name is passed, unlike the where tear-off.
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumHist_hffbc, Parameters.NumHist_hffbc)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property Empresa_hffbc() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_hffbc, Parameters.Empresa_hffbc)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property NumBanco_hffbc() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumBanco_hffbc, Parameters.NumBanco_hffbc)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property TipoFef_hffbc() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.TipoFef_hffbc, Parameters.TipoFef_hffbc)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property Data_hffbc() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Data_hffbc, Parameters.Data_hffbc)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property ContabilSocietario_hffbc() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.ContabilSocietario_hffbc, Parameters.ContabilSocietario_hffbc)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property UsrCad_hffbc() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_hffbc, Parameters.UsrCad_hffbc)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property DataAlt_hffbc() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_hffbc, Parameters.DataAlt_hffbc)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property Status_hffbc() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Status_hffbc, Parameters.Status_hffbc)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property Conta_hffbc() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Conta_hffbc, Parameters.Conta_hffbc)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		
		#Region "Aggregate Clauses"

		''' <summary>
		''' These _W fields belong to AggregateClause and are separate from the WhereClause fields
		''' with the same names. Clearing them together with the flush lets the next read register a
		''' new aggregate.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumHist_hffbc_W = Nothing
		_Empresa_hffbc_W = Nothing
		_NumBanco_hffbc_W = Nothing
		_TipoFef_hffbc_W = Nothing
		_Data_hffbc_W = Nothing
		_ContabilSocietario_hffbc_W = Nothing
		_UsrCad_hffbc_W = Nothing
		_DataAlt_hffbc_W = Nothing
		_Status_hffbc_W = Nothing
		_Conta_hffbc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _NumHist_hffbc_W As AggregateParameter = Nothing
		Public ReadOnly Property NumHist_hffbc() As AggregateParameter
			Get
				If _NumHist_hffbc_W Is Nothing Then
					' Same caching rule as WhereClause. The first read registers through TearOff,
					' and later reads return that object until AggregateClauseReset clears it.
					_NumHist_hffbc_W = TearOff.NumHist_hffbc
				End If
				Return _NumHist_hffbc_W
			End Get
		End Property

		Private _Empresa_hffbc_W As AggregateParameter = Nothing
		Public ReadOnly Property Empresa_hffbc() As AggregateParameter
			Get
				If _Empresa_hffbc_W Is Nothing Then
					_Empresa_hffbc_W = TearOff.Empresa_hffbc
				End If
				Return _Empresa_hffbc_W
			End Get
		End Property

		Private _NumBanco_hffbc_W As AggregateParameter = Nothing
		Public ReadOnly Property NumBanco_hffbc() As AggregateParameter
			Get
				If _NumBanco_hffbc_W Is Nothing Then
					_NumBanco_hffbc_W = TearOff.NumBanco_hffbc
				End If
				Return _NumBanco_hffbc_W
			End Get
		End Property

		Private _TipoFef_hffbc_W As AggregateParameter = Nothing
		Public ReadOnly Property TipoFef_hffbc() As AggregateParameter
			Get
				If _TipoFef_hffbc_W Is Nothing Then
					_TipoFef_hffbc_W = TearOff.TipoFef_hffbc
				End If
				Return _TipoFef_hffbc_W
			End Get
		End Property

		Private _Data_hffbc_W As AggregateParameter = Nothing
		Public ReadOnly Property Data_hffbc() As AggregateParameter
			Get
				If _Data_hffbc_W Is Nothing Then
					_Data_hffbc_W = TearOff.Data_hffbc
				End If
				Return _Data_hffbc_W
			End Get
		End Property

		Private _ContabilSocietario_hffbc_W As AggregateParameter = Nothing
		Public ReadOnly Property ContabilSocietario_hffbc() As AggregateParameter
			Get
				If _ContabilSocietario_hffbc_W Is Nothing Then
					_ContabilSocietario_hffbc_W = TearOff.ContabilSocietario_hffbc
				End If
				Return _ContabilSocietario_hffbc_W
			End Get
		End Property

		Private _UsrCad_hffbc_W As AggregateParameter = Nothing
		Public ReadOnly Property UsrCad_hffbc() As AggregateParameter
			Get
				If _UsrCad_hffbc_W Is Nothing Then
					_UsrCad_hffbc_W = TearOff.UsrCad_hffbc
				End If
				Return _UsrCad_hffbc_W
			End Get
		End Property

		Private _DataAlt_hffbc_W As AggregateParameter = Nothing
		Public ReadOnly Property DataAlt_hffbc() As AggregateParameter
			Get
				If _DataAlt_hffbc_W Is Nothing Then
					_DataAlt_hffbc_W = TearOff.DataAlt_hffbc
				End If
				Return _DataAlt_hffbc_W
			End Get
		End Property

		Private _Status_hffbc_W As AggregateParameter = Nothing
		Public ReadOnly Property Status_hffbc() As AggregateParameter
			Get
				If _Status_hffbc_W Is Nothing Then
					_Status_hffbc_W = TearOff.Status_hffbc
				End If
				Return _Status_hffbc_W
			End Get
		End Property

		Private _Conta_hffbc_W As AggregateParameter = Nothing
		Public ReadOnly Property Conta_hffbc() As AggregateParameter
			Get
				If _Conta_hffbc_W Is Nothing Then
					_Conta_hffbc_W = TearOff.Conta_hffbc
				End If
				Return _Conta_hffbc_W
			End Get
		End Property
			
		''' <summary>
		''' Set once in the constructor. AggregateClauseReset flushes this entity's aggregates
		''' through it.
		''' </summary>
		Private _entity As BusinessEntity
		#End Region	

	End Class	
#End Region	

#Region "Parameter TearOff's"
	 ''' <summary>
	 ''' Each shared property builds a new parameter object on every read. For that reason, code in
	 ''' this file compares these parameters by Name and looks them up in a command's collection by
	 ''' Name.
	 ''' </summary>
	 <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters

		
		''' <summary>
		''' Each read returns the result of a new factory call. Size 0 is used for fixed-size types,
		''' and the VarChar sizes of 8 and 20 set the length of the text parameters.
		''' </summary>
		Public Shared ReadOnly Property NumHist_hffbc() As UAUADODB.Parameter
			Get
				' The name is "@" followed by the exact column name. Both GetInsertCommand and
				' AddJoinCondition strip the "@" to get the column back, so renaming a parameter
				' here changes the column text those methods produce.
				Return UAUADODBUtil.CriaADODBAParameter("@NumHist_hffbc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_hffbc() As UAUADODB.Parameter
			Get
				' SmallInt with size 0 pairs with the Int16 property Empresa_hffbc. A fixed-size
				' type needs no length.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_hffbc", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumBanco_hffbc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumBanco_hffbc", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoFef_hffbc() As UAUADODB.Parameter
			Get
				' TinyInt pairs with the Byte property. The same type is used for
				' ContabilSocietario_hffbc and Status_hffbc.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoFef_hffbc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Data_hffbc() As UAUADODB.Parameter
			Get
				' DateTime matches the typed property. DataAlt_hffbc uses the same definition.
				Return UAUADODBUtil.CriaADODBAParameter("@Data_hffbc", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ContabilSocietario_hffbc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ContabilSocietario_hffbc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_hffbc() As UAUADODB.Parameter
			Get
				' The size of 8 limits the UsrCad_hffbc parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_hffbc", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_hffbc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_hffbc", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Status_hffbc() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Status_hffbc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Conta_hffbc() As UAUADODB.Parameter
			Get
				' The size of 20 limits the Conta_hffbc parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@Conta_hffbc", System.Data.SqlDbType.VarChar, 20)
			End Get
		End Property


	End Class
#End Region	

#Region "ColumnNamesCOM - View This Class only if using Classic COM"
	''' <summary>
	''' This mirrors ColumnNames for COM callers, because ColumnNames itself is marked
	''' ComVisible(False).
	''' </summary>
	<Microsoft.VisualBasic.ComClass() > _
	Public class HistFechaFiscalBancoContaColumnNames
	    ''' <summary>
	    ''' Each property returns the matching constant from ColumnNames. Adding a column therefore
	    ''' means adding it in both classes.
	    ''' </summary>
	    Public ReadOnly Property NumHist_hffbc() As String
			Get
				Return ColumnNames.NumHist_hffbc
			End Get
		End Property

		Public ReadOnly Property Empresa_hffbc() As String
			Get
				Return ColumnNames.Empresa_hffbc
			End Get
		End Property

		Public ReadOnly Property NumBanco_hffbc() As String
			Get
				Return ColumnNames.NumBanco_hffbc
			End Get
		End Property

		Public ReadOnly Property TipoFef_hffbc() As String
			Get
				Return ColumnNames.TipoFef_hffbc
			End Get
		End Property

		Public ReadOnly Property Data_hffbc() As String
			Get
				Return ColumnNames.Data_hffbc
			End Get
		End Property

		Public ReadOnly Property ContabilSocietario_hffbc() As String
			Get
				Return ColumnNames.ContabilSocietario_hffbc
			End Get
		End Property

		Public ReadOnly Property UsrCad_hffbc() As String
			Get
				Return ColumnNames.UsrCad_hffbc
			End Get
		End Property

		Public ReadOnly Property DataAlt_hffbc() As String
			Get
				Return ColumnNames.DataAlt_hffbc
			End Get
		End Property

		Public ReadOnly Property Status_hffbc() As String
			Get
				Return ColumnNames.Status_hffbc
			End Get
		End Property

		Public ReadOnly Property Conta_hffbc() As String
			Get
				Return ColumnNames.Conta_hffbc
			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNames - Use for Dynamic Query in Where Clause"
    ''' <summary>
    ''' These constants are the column names used by GetField and by the where, aggregate and join
    ''' conditions, and the COM mirror returns them. The s_ properties, GetPrimaryKeyFields,
    ''' GetIdentityField and GetInfoData repeat the same names as literals, so a rename has to touch
    ''' those as well.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
    
        Public Const NumHist_hffbc As String = "NumHist_hffbc"
        Public Const Empresa_hffbc As String = "Empresa_hffbc"
        Public Const NumBanco_hffbc As String = "NumBanco_hffbc"
        Public Const TipoFef_hffbc As String = "TipoFef_hffbc"
        Public Const Data_hffbc As String = "Data_hffbc"
        Public Const ContabilSocietario_hffbc As String = "ContabilSocietario_hffbc"
        Public Const UsrCad_hffbc As String = "UsrCad_hffbc"
        Public Const DataAlt_hffbc As String = "DataAlt_hffbc"
        Public Const Status_hffbc As String = "Status_hffbc"
        Public Const Conta_hffbc As String = "Conta_hffbc"

    End Class
#End Region

#Region "Private Members"

	''' <summary>
	''' Holds one field slot per column for this entity instance. The typed properties hand the slot
	''' to GetField on every read and write.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Both start as Nothing and are created by the Where and Aggregate properties on first use.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Created and handed to Query.SetJoins by the Joins property on first access.
    ''' </summary>
    Private _joins As JoinsProxy = nothing

    ''' <summary>
    ''' Each field holder is passed to GetField together with its column name.
    ''' </summary>
    Private Class MyFields
        
        ''' <summary>
        ''' Each slot starts as Nothing. The properties below only store and return it, with no
        ''' check or conversion.
        ''' </summary>
        Private _NumHist_hffbc as UAUADODB.Field
        Private _Empresa_hffbc as UAUADODB.Field
        Private _NumBanco_hffbc as UAUADODB.Field
        Private _TipoFef_hffbc as UAUADODB.Field
        Private _Data_hffbc as UAUADODB.Field
        Private _ContabilSocietario_hffbc as UAUADODB.Field
        Private _UsrCad_hffbc as UAUADODB.Field
        Private _DataAlt_hffbc as UAUADODB.Field
        Private _Status_hffbc as UAUADODB.Field
        Private _Conta_hffbc as UAUADODB.Field

		Public Property NumHist_hffbc As UAUADODB.Field
			Get
				Return Me._NumHist_hffbc
			End Get
			Set(Value As UAUADODB.Field)
				Me._NumHist_hffbc = Value
			End Set
		End Property

		Public Property Empresa_hffbc As UAUADODB.Field
			Get
				Return Me._Empresa_hffbc
			End Get
			Set(Value As UAUADODB.Field)
				Me._Empresa_hffbc = Value
			End Set
		End Property

		Public Property NumBanco_hffbc As UAUADODB.Field
			Get
				Return Me._NumBanco_hffbc
			End Get
			Set(Value As UAUADODB.Field)
				Me._NumBanco_hffbc = Value
			End Set
		End Property

		Public Property TipoFef_hffbc As UAUADODB.Field
			Get
				Return Me._TipoFef_hffbc
			End Get
			Set(Value As UAUADODB.Field)
				Me._TipoFef_hffbc = Value
			End Set
		End Property

		Public Property Data_hffbc As UAUADODB.Field
			Get
				Return Me._Data_hffbc
			End Get
			Set(Value As UAUADODB.Field)
				Me._Data_hffbc = Value
			End Set
		End Property

		Public Property ContabilSocietario_hffbc As UAUADODB.Field
			Get
				Return Me._ContabilSocietario_hffbc
			End Get
			Set(Value As UAUADODB.Field)
				Me._ContabilSocietario_hffbc = Value
			End Set
		End Property

		Public Property UsrCad_hffbc As UAUADODB.Field
			Get
				Return Me._UsrCad_hffbc
			End Get
			Set(Value As UAUADODB.Field)
				Me._UsrCad_hffbc = Value
			End Set
		End Property

		Public Property DataAlt_hffbc As UAUADODB.Field
			Get
				Return Me._DataAlt_hffbc
			End Get
			Set(Value As UAUADODB.Field)
				Me._DataAlt_hffbc = Value
			End Set
		End Property

		Public Property Status_hffbc As UAUADODB.Field
			Get
				Return Me._Status_hffbc
			End Get
			Set(Value As UAUADODB.Field)
				Me._Status_hffbc = Value
			End Set
		End Property

		Public Property Conta_hffbc As UAUADODB.Field
			Get
				Return Me._Conta_hffbc
			End Get
			Set(Value As UAUADODB.Field)
				Me._Conta_hffbc = Value
			End Set
		End Property


    End Class	
#End Region	

#Region "Command Logic"
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		' A new command is built on each call, so parameters from an earlier insert are not
		' reused.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		' sb collects the bracketed column list, and sbp collects the matching "?" placeholders.
		Dim sb As New System.Text.StringBuilder()
		Dim sbp As New System.Text.StringBuilder()

        ' Configure the command
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Set the Parameters
        Me.CreateParameters(cmd)

		' The identity key is skipped because SQL Server generates it. Every other parameter
		' becomes a bracketed column name and a "?" in the same pass, so the column list and the
		' value list always have the same count.
		For Each pt As UAUADODB.Parameter In cmd.Parameters
			' The comparison is by Name rather than by reference, because every read of
			' Parameters.NumHist_hffbc calls the factory again.
			If (pt.Name <> Parameters.NumHist_hffbc.Name)Then
				sb.Append("[")
			    ' The column name is the parameter name with "@" removed, so each parameter in
			    ' Parameters must be named "@" followed by its exact column name.
			    sb.Append(pt.Name.Replace("@", ""))
			    sb.Append("],")				
				' Because CreateParameters adds nine non-key parameters, both builders are
				' non-empty when the final Format call trims them. ToString(0, Length - 1) drops
				' the trailing comma, so "[Empresa_hffbc],...,[Conta_hffbc]," becomes
				' "[Empresa_hffbc],...,[Conta_hffbc]" and "?,...,?," loses its last comma in the
				' same way.
				sbp.Append("?,")
			End If		
		Next

		Dim p As UAUADODB.Parameter = New UAUADODB.ParameterClass()
		' The key parameter is located by name in the command's own collection and made
		' output-only, so the INSERT sends no key value and reads the generated one back.
		cmd.Parameters(Parameters.NumHist_hffbc.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

		' The finished text has nine column placeholders plus one trailing placeholder. For
		' example: INSERT INTO [HistFechaFiscalBancoConta] ([Empresa_hffbc],...,[Conta_hffbc])
		' VALUES (?,?,?,?,?,?,?,?,?) SELECT ? = SCOPE_IDENTITY(). ADO binds "?" by position, so
		' the nine input parameters fill VALUES in collection order. The last parameter,
		' NumHist_hffbc, receives the identity value. SCOPE_IDENTITY returns the identity created
		' in this scope, so identity inserts made by triggers do not change it.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
        " SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, sb.ToString(0, sb.Length - 1), sbp.ToString(0, sbp.Length - 1), "?")

		' No parameter values are assigned here. The command carries names, types, sizes and the
		' output direction of the key.
		return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        ' Configure the command
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Set the Parameters
        Me.CreateParameters(cmd)

		' The update text is built by the base GetSQLUpdate from the parameter collection. This
		' method supplies that collection in CreateParameters order, with the key last, the same
		' order the insert uses.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		
		return cmd
	End Function

	''' <summary>
	''' Only the key parameter is appended. The declaration and the WHERE text both rely on
	''' NumHist_hffbc being the single primary-key field.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sb As StringBuilder = new StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.NumHist_hffbc)


		With cmd
			' CommandText is assigned first and then extended with +=, so the declaration text
			' comes before the DELETE statement in one batch.
			.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

			' The condition text comes from the same base helper that LoadByPrimaryKey uses. Both
			' therefore depend on GetPrimaryKeyFields naming the single key column.
			.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		End With

		return cmd
	End Function

	''' <summary>
	''' The append order is the binding order for the positional "?" markers. NumHist_hffbc must
	''' stay last so that it lines up with the trailing "SELECT ? = SCOPE_IDENTITY()" in the insert
	''' text. Moving it, or adding a column after it, shifts every value into the wrong column.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		' Each Append takes a freshly built parameter from Parameters, so two commands do not
		' share parameter objects.
		cmd.Parameters.Append(Parameters.Empresa_hffbc)
		cmd.Parameters.Append(Parameters.NumBanco_hffbc)
		cmd.Parameters.Append(Parameters.TipoFef_hffbc)
		cmd.Parameters.Append(Parameters.Data_hffbc)
		cmd.Parameters.Append(Parameters.ContabilSocietario_hffbc)
		cmd.Parameters.Append(Parameters.UsrCad_hffbc)
		cmd.Parameters.Append(Parameters.DataAlt_hffbc)
		cmd.Parameters.Append(Parameters.Status_hffbc)
		cmd.Parameters.Append(Parameters.Conta_hffbc)
		cmd.Parameters.Append(Parameters.NumHist_hffbc)
	End Sub

    ''' <summary>
    ''' There is one key column. It must match GetIdentityField and the output parameter set up in
    ''' GetInsertCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
         ' The literal equals ColumnNames.NumHist_hffbc. It is written out here instead of using
         ' the constant, so both must change together.
         Return New String() {"NumHist_hffbc"}
    End Function
    
    Protected Overrides Function GetIdentityField() As String
         Return "NumHist_hffbc"
    End Function

#End Region	

    ''' <summary>
    ''' This positions the cursor on the zero-based row Index. With RowCount 5, Index 2 gives two
    ''' MoveNext calls, landing on the third row. Index 7 or any value of 5 or more makes four
    ''' moves, going to the last row. Index 0 or a negative value stays on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' With RowCount - 2 as the bound, the loop makes RowCount - 1 moves. With RowCount 0
            ' or 1 the loop does not run, and Rewind alone sets the position.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next

        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' With Index - 1 as the bound, the loop makes exactly Index moves, so Index 1 lands on
            ' the second row.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next

        End If
    End Sub

#Region "Join Functionality"
    ''' <summary>
    ''' The proxy is created and registered with the query only on first access, so every later read
    ''' uses the same join list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins is called only in this branch, so the query receives this proxy once
                ' per entity.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Wraps one JoinParameter from the proxy and adds result columns and join conditions to it.
    ''' The per-column properties cache the condition the tear-off finds or creates, and
    ''' ClearJoinConditions clears both the stored conditions and these caches so that they stay in
    ''' step.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        '?? Alterado porque funcionalidade Tear off não funciona no UAU
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Set once in the constructor and also handed to the tear-off, so both add to the same
        ''' JoinConditions dictionary.
        ''' </summary>
        Private _joinparameter As JoinParameter

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Adds a column of the joined table to the result. ClearResultColumn below empties
            ' that list again.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Protected Sub ClearJoinConditions()
            ' The dictionary and the _J caches are cleared together, so a cached property cannot
            ' return a condition that is no longer in JoinConditions.
            Me._joinparameter.JoinConditions.Clear()
            Me._NumHist_hffbc_J = Nothing
            Me._Empresa_hffbc_J = Nothing
            Me._NumBanco_hffbc_J = Nothing
            Me._TipoFef_hffbc_J = Nothing
            Me._Data_hffbc_J = Nothing
            Me._ContabilSocietario_hffbc_J = Nothing
            Me._UsrCad_hffbc_J = Nothing
            Me._DataAlt_hffbc_J = Nothing
            Me._Status_hffbc_J = Nothing
            Me._Conta_hffbc_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition
            Dim leftColumn As String
            ' The left column is the bare column name when FromJoinClause is Nothing, and
            ' otherwise "[alias].[column]" built from the other clause's JoinedAlias. For example,
            ' Parameters.Conta_hffbc with alias T1 gives "[T1].[Conta_hffbc]". That text is also
            ' the dictionary key, so a second call with the same left column returns the first
            ' condition and its Operand argument is not applied.
            If (FromJoinClause Is Nothing) Then
                ' With no source clause, the key equals a ColumnNames constant. That is the same
                ' key the TearOffJoinParameter properties use, so both routes share one condition
                ' per column.
                leftColumn = ColumnParameter.Name.Replace("@", "") 
            Else
                leftColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "]" + "." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            If (Me._joinparameter.JoinConditions.ContainsKey(leftColumn)) Then
                jc = Me._joinparameter.JoinConditions(leftColumn)
            Else
                ' Unlike the tear-off properties, this path passes Nothing instead of the table
                ' name as the last argument.
                jc = New JoinCondition(leftColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function

        Private _NumHist_hffbc_J As JoinCondition = Nothing
        Public ReadOnly Property NumHist_hffbc() As JoinCondition
            Get
                If _NumHist_hffbc_J Is Nothing Then
                    ' The tear-off already looks the condition up by column, so this cache only
                    ' saves the lookup. After ClearJoinConditions, the next read creates a new
                    ' condition.
                    _NumHist_hffbc_J = TearOff.NumHist_hffbc
                End If
                Return _NumHist_hffbc_J
            End Get
        End Property

        Private _Empresa_hffbc_J As JoinCondition = Nothing
        Public ReadOnly Property Empresa_hffbc() As JoinCondition
            Get
                If _Empresa_hffbc_J Is Nothing Then
                    ' Same pattern as NumHist_hffbc. The cache and the dictionary entry refer to
                    ' the same condition until ClearJoinConditions runs.
                    _Empresa_hffbc_J = TearOff.Empresa_hffbc
                End If
                Return _Empresa_hffbc_J
            End Get
        End Property

        Private _NumBanco_hffbc_J As JoinCondition = Nothing
        Public ReadOnly Property NumBanco_hffbc() As JoinCondition
            Get
                If _NumBanco_hffbc_J Is Nothing Then
                    _NumBanco_hffbc_J = TearOff.NumBanco_hffbc
                End If
                Return _NumBanco_hffbc_J
            End Get
        End Property

        Private _TipoFef_hffbc_J As JoinCondition = Nothing
        Public ReadOnly Property TipoFef_hffbc() As JoinCondition
            Get
                If _TipoFef_hffbc_J Is Nothing Then
                    _TipoFef_hffbc_J = TearOff.TipoFef_hffbc
                End If
                Return _TipoFef_hffbc_J
            End Get
        End Property

        Private _Data_hffbc_J As JoinCondition = Nothing
        Public ReadOnly Property Data_hffbc() As JoinCondition
            Get
                If _Data_hffbc_J Is Nothing Then
                    _Data_hffbc_J = TearOff.Data_hffbc
                End If
                Return _Data_hffbc_J
            End Get
        End Property

        Private _ContabilSocietario_hffbc_J As JoinCondition = Nothing
        Public ReadOnly Property ContabilSocietario_hffbc() As JoinCondition
            Get
                If _ContabilSocietario_hffbc_J Is Nothing Then
                    _ContabilSocietario_hffbc_J = TearOff.ContabilSocietario_hffbc
                End If
                Return _ContabilSocietario_hffbc_J
            End Get
        End Property

        Private _UsrCad_hffbc_J As JoinCondition = Nothing
        Public ReadOnly Property UsrCad_hffbc() As JoinCondition
            Get
                If _UsrCad_hffbc_J Is Nothing Then
                    _UsrCad_hffbc_J = TearOff.UsrCad_hffbc
                End If
                Return _UsrCad_hffbc_J
            End Get
        End Property

        Private _DataAlt_hffbc_J As JoinCondition = Nothing
        Public ReadOnly Property DataAlt_hffbc() As JoinCondition
            Get
                If _DataAlt_hffbc_J Is Nothing Then
                    _DataAlt_hffbc_J = TearOff.DataAlt_hffbc
                End If
                Return _DataAlt_hffbc_J
            End Get
        End Property

        Private _Status_hffbc_J As JoinCondition = Nothing
        Public ReadOnly Property Status_hffbc() As JoinCondition
            Get
                If _Status_hffbc_J Is Nothing Then
                    _Status_hffbc_J = TearOff.Status_hffbc
                End If
                Return _Status_hffbc_J
            End Get
        End Property

        Private _Conta_hffbc_J As JoinCondition = Nothing
        Public ReadOnly Property Conta_hffbc() As JoinCondition
            Get
                If _Conta_hffbc_J Is Nothing Then
                    _Conta_hffbc_J = TearOff.Conta_hffbc
                End If
                Return _Conta_hffbc_J
            End Get
        End Property


        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these properties check JoinConditions first,
        ''' so repeated reads do not add duplicates.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Conditions are keyed by column name, so repeated reads return the condition that was
            ''' registered first.
            ''' </summary>
            Public ReadOnly Property NumHist_hffbc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumHist_hffbc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.NumHist_hffbc)
                    Else
                        ' A new condition is built with the Equal operand, a fresh parameter and
                        ' this table's name as its last argument. It is then stored under the bare
                        ' column name.
                        jc = New JoinCondition(ColumnNames.NumHist_hffbc, Parameters.NumHist_hffbc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFechaFiscalBancoConta")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Empresa_hffbc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_hffbc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.Empresa_hffbc)
                    Else
                        jc = New JoinCondition(ColumnNames.Empresa_hffbc, Parameters.Empresa_hffbc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFechaFiscalBancoConta")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property NumBanco_hffbc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumBanco_hffbc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.NumBanco_hffbc)
                    Else
                        jc = New JoinCondition(ColumnNames.NumBanco_hffbc, Parameters.NumBanco_hffbc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFechaFiscalBancoConta")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property TipoFef_hffbc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoFef_hffbc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.TipoFef_hffbc)
                    Else
                        jc = New JoinCondition(ColumnNames.TipoFef_hffbc, Parameters.TipoFef_hffbc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFechaFiscalBancoConta")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Data_hffbc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Data_hffbc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.Data_hffbc)
                    Else
                        jc = New JoinCondition(ColumnNames.Data_hffbc, Parameters.Data_hffbc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFechaFiscalBancoConta")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property ContabilSocietario_hffbc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ContabilSocietario_hffbc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.ContabilSocietario_hffbc)
                    Else
                        jc = New JoinCondition(ColumnNames.ContabilSocietario_hffbc, Parameters.ContabilSocietario_hffbc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFechaFiscalBancoConta")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property UsrCad_hffbc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_hffbc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.UsrCad_hffbc)
                    Else
                        jc = New JoinCondition(ColumnNames.UsrCad_hffbc, Parameters.UsrCad_hffbc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFechaFiscalBancoConta")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property DataAlt_hffbc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_hffbc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.DataAlt_hffbc)
                    Else
                        jc = New JoinCondition(ColumnNames.DataAlt_hffbc, Parameters.DataAlt_hffbc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFechaFiscalBancoConta")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Status_hffbc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_hffbc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.Status_hffbc)
                    Else
                        jc = New JoinCondition(ColumnNames.Status_hffbc, Parameters.Status_hffbc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFechaFiscalBancoConta")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Conta_hffbc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Conta_hffbc) Then
                        jc = Me._clause.JoinConditions(ColumnNames.Conta_hffbc)
                    Else
                        ' The text columns follow the same path. The parameter carries its VarChar
                        ' size, here 20.
                        jc = New JoinCondition(ColumnNames.Conta_hffbc, Parameters.Conta_hffbc, "", WhereParameter.Operand.Equal, False, Nothing, "HistFechaFiscalBancoConta")
                        Me._clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            ''' <summary>
            ''' This is the JoinParameter itself, not the JoinClause, which is why JoinClause passes
            ''' its _joinparameter to the constructor.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Extends the inherited join list only with a typed indexer that wraps each stored entry in a
    ''' JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Each lookup wraps the stored JoinParameter in a new JoinClause, so the per-column caches
        ''' in JoinClause are not shared between lookups. Duplicates are still avoided because
        ''' conditions are keyed by column in JoinConditions. An unknown alias returns Nothing.
        ''' </summary>
        default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If (MyBase.Contains(JoinedAlias)) Then
                    return new JoinClause(MyBase.Item(JoinedAlias))
                End If

                return nothing
            End Get
        End Property
    End Class
#End Region
	
#Region "Public Interface"

    ''' <summary>
    ''' Runs the not-null check. Insert, Alter and the info overload of AddNew call it before
    ''' touching the row or the database, so a failure leaves both as they were.
    ''' </summary>
    Private Sub ValidaDados(objHistFechaFiscalBancoContaInfo As HistFechaFiscalBancoContaInfo)


        Try


            ' Preenchimento de Campos Not Null 
            ValidaDadosNotNull(objHistFechaFiscalBancoContaInfo)


        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack trace,
            ' so this Try block does not change what callers see.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(NumHist_hffbc As Integer)
        Try
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Every missing field is collected into one comma-separated list, and a single exception
    ''' reports all of them together.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objHistFechaFiscalBancoContaInfo As HistFechaFiscalBancoContaInfo)
        Try
            Dim strErrs As String = ""

            ' Both date fields count as missing when they compare equal to this literal. With both
            ' dates missing and Conta_hffbc Nothing, strErrs becomes
            ' "Data_hffbc,DataAlt_hffbc,Conta_hffbc,".
            If objHistFechaFiscalBancoContaInfo.Data_hffbc = "#12:00:00 AM#" Then strErrs += "Data_hffbc,"
            If objHistFechaFiscalBancoContaInfo.DataAlt_hffbc = "#12:00:00 AM#" Then strErrs += "DataAlt_hffbc,"
            ' Only Nothing fails this check; an empty string passes.
            If objHistFechaFiscalBancoContaInfo.Conta_hffbc Is Nothing Then strErrs += "Conta_hffbc,"

            If (strErrs <> "") Then
                ' The list keeps its trailing comma and goes into the exception as its second
                ' argument. UsrCad_hffbc is not checked here, and AddNew and GetInfoData handle
                ' its null case separately.
                Throw New ExceptionValoresInvalidos("", strErrs)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' When rows are already loaded, a row with the same key is overwritten in place instead of
    ''' being added, so calling this twice with one key yields one row. With no rows loaded, a new
    ''' row is always added. NumHist_hffbc is never copied because it is the identity field.
    ''' </summary>
    Public Overloads Sub [AddNew](objHistFechaFiscalBancoContaInfo As HistFechaFiscalBancoContaInfo)
        Try
            ValidaDados(objHistFechaFiscalBancoContaInfo)

            If MyBase.RowCount <> 0 Then
                ' The code treats EOF after FindByPrimaryKey as "no row with this key". Only then
                ' is a new row added.
                MyBase.FindByPrimaryKey(objHistFechaFiscalBancoContaInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

			
			' Fields are written to whichever row is current, either the matched row or the new
			' one. For an unmatched key, the info object's NumHist_hffbc does not reach the new
			' row.
			Me.Empresa_hffbc = objHistFechaFiscalBancoContaInfo.Empresa_hffbc
			Me.NumBanco_hffbc = objHistFechaFiscalBancoContaInfo.NumBanco_hffbc
			Me.TipoFef_hffbc = objHistFechaFiscalBancoContaInfo.TipoFef_hffbc
			Me.Data_hffbc = objHistFechaFiscalBancoContaInfo.Data_hffbc
			Me.ContabilSocietario_hffbc = objHistFechaFiscalBancoContaInfo.ContabilSocietario_hffbc
			' A null UsrCad_hffbc in the source is kept as a database null rather than being
			' converted to a value.
			If objHistFechaFiscalBancoContaInfo.IsColumnNull(objHistFechaFiscalBancoContaInfo.ColumnNames().UsrCad_hffbc) Then
				MyBase.SetColumnNull(objHistFechaFiscalBancoContaInfo.ColumnNames().UsrCad_hffbc)
			Else
				Me.UsrCad_hffbc = objHistFechaFiscalBancoContaInfo.UsrCad_hffbc
			End If
			Me.DataAlt_hffbc = objHistFechaFiscalBancoContaInfo.DataAlt_hffbc
			Me.Status_hffbc = objHistFechaFiscalBancoContaInfo.Status_hffbc
			Me.Conta_hffbc = objHistFechaFiscalBancoContaInfo.Conta_hffbc
		
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The key is read from the info object after MyBase.Insert has run, so the method returns
    ''' whatever key the insert left on the object.
    ''' </summary>
    Public Function Insert(objHistFechaFiscalBancoContaInfo As HistFechaFiscalBancoContaInfo) As Integer
        Try
            ValidaDados(objHistFechaFiscalBancoContaInfo)
            ' Validation runs first, so an info object with missing required fields does not reach
            ' the base insert.
            MyBase.Insert(objHistFechaFiscalBancoContaInfo)
            Return objHistFechaFiscalBancoContaInfo.NumHist_hffbc
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub Alter(objHistFechaFiscalBancoContaInfo As HistFechaFiscalBancoContaInfo)
        Try
            ValidaDados(objHistFechaFiscalBancoContaInfo)
            ' Checked in the same way as Insert before the whole info object is passed to the base
            ' Alter.
            MyBase.Alter(objHistFechaFiscalBancoContaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' This overload builds an info object that holds only the key and passes it on.
    ''' </summary>
    Public Sub Delete(ByVal NumHist_hffbc As Integer)
        Try
            ValidaDELETE(NumHist_hffbc)

            ' Only NumHist_hffbc is set, and the other fields keep their defaults. That is enough
            ' for the delete command, whose only parameter is the key.
            Dim objHistFechaFiscalBancoContaInfo As New HistFechaFiscalBancoContaInfo()
			objHistFechaFiscalBancoContaInfo.NumHist_hffbc = NumHist_hffbc

            ' This call goes to the info overload below, so the cached-row cleanup happens for
            ' this overload too.
            Me.Delete(objHistFechaFiscalBancoContaInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The row is removed in the database first. If a recordset is loaded, the matching cached row
    ''' is also removed, and AcceptChanges makes sure it is not sent as a pending change later. The
    ''' cursor position and filter are saved before FindByPrimaryKey moves them and are restored
    ''' afterwards.
    ''' </summary>
    Public Sub Delete(objHistFechaFiscalBancoContaInfo As HistFechaFiscalBancoContaInfo)
        Dim Boletos_ContasOrigem As HistFechaFiscalBancoConta = New HistFechaFiscalBancoConta()
        Try
            ValidaDELETE(objHistFechaFiscalBancoContaInfo.NumHist_hffbc)

            ' The cleanup below runs only after this returns. If the database delete throws, the
            ' loaded rows are left as they were.
            MyBase.Delete(objHistFechaFiscalBancoContaInfo)

            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()

                ' Only the key is needed to look up the cached row.
                Dim Info As New HistFechaFiscalBancoContaInfo()
                Info.NumHist_hffbc = objHistFechaFiscalBancoContaInfo.NumHist_hffbc

                MyBase.FindByPrimaryKey(Info)
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits both the delete and AcceptChanges to the row
                    ' FindByPrimaryKey found, so other pending changes in the recordset stay
                    ' pending.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As HistFechaFiscalBancoContaInfo
        Dim objHistFechaFiscalBancoContaInfo As New HistFechaFiscalBancoContaInfo()
        ' The condition is false when BOF or EOF is true, meaning the recordset has no current
        ' row. In that case an info object with default field values is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' Values are read from the current row through the typed properties. Which record is
            ' copied depends on where Item, a load or FindByPrimaryKey left the cursor.
            objHistFechaFiscalBancoContaInfo.NumHist_hffbc = Me.NumHist_hffbc
            objHistFechaFiscalBancoContaInfo.Empresa_hffbc = Me.Empresa_hffbc
            objHistFechaFiscalBancoContaInfo.NumBanco_hffbc = Me.NumBanco_hffbc
            objHistFechaFiscalBancoContaInfo.TipoFef_hffbc = Me.TipoFef_hffbc
            objHistFechaFiscalBancoContaInfo.Data_hffbc = Me.Data_hffbc
            objHistFechaFiscalBancoContaInfo.ContabilSocietario_hffbc = Me.ContabilSocietario_hffbc
            ' When UsrCad_hffbc is null in the row, the info object's UsrCad_hffbc is left
            ' unassigned.
            If Not MyBase.IsColumnNull("UsrCad_hffbc") Then
                objHistFechaFiscalBancoContaInfo.UsrCad_hffbc = Me.UsrCad_hffbc
            End If
            objHistFechaFiscalBancoContaInfo.DataAlt_hffbc = Me.DataAlt_hffbc
            objHistFechaFiscalBancoContaInfo.Status_hffbc = Me.Status_hffbc
            objHistFechaFiscalBancoContaInfo.Conta_hffbc = Me.Conta_hffbc
        End If
        ' A new info object is built on each call, so changing it does not alter the entity's row.
        Return objHistFechaFiscalBancoContaInfo
    End Function

#End Region	

End Class
