' Maps rows of the ObraVenda table to an ADODB-backed entity built on SqlClientEntity, with typed
' and string accessors for its four columns, Num_obrv being the identity primary key. Where,
' Aggregate and Joins each lazily create one helper object that registers parameters or join
' conditions in the shared Query of this entity, so filters build up across calls until they are
' reset. Insert, update and delete commands are built from the same Parameters factory, whose
' append order sets how the positional "?" placeholders bind. The ObjectBinding members validate
' an ObraVendaInfo and copy it into or out of the current row.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Public MustInherit Class _ObraVenda

    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource is the table name placed into every SQL text and query registration below,
        ' so it must be set before any load or command is built.
        Me.QuerySource = "ObraVenda"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds WHERE conditions against the owning entity's Query. Each property hands back one
    ''' cached WhereParameter per column until WhereClauseReset, while TearOff adds a new one on
    ''' every access.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

#Region "TearOff's class"

        ''' <summary>
        ''' Each property getter here creates a fresh WhereParameter with the Equal operand and
        ''' registers it in the entity's Query, so reading the same property twice adds two
        ''' conditions on that column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
	
            Public ReadOnly Property Num_obrv() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Num_obrv, Parameters.Num_obrv, WhereParameter.Operand.Equal)
                    ' Registration is keyed by QuerySource, so the condition applies to the
                    ' ObraVenda table even when joins are present.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Empresa_obrv() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Empresa_obrv, Parameters.Empresa_obrv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Obra_obrv() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.Obra_obrv, Parameters.Obra_obrv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ContratoFinanciamento_obrv() As WhereParameter
                Get
                    Dim param As WhereParameter = New WhereParameter(ColumnNames.ContratoFinanciamento_obrv, Parameters.ContratoFinanciamento_obrv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                    Return param
                End Get
            End Property

            Private _clause as WhereClause
        End Class
#End Region	

        Public ReadOnly Property Num_obrv() As WhereParameter 
            Get
                ' Caching means repeated reads of Where.Num_obrv return and change the same
                ' registered condition instead of adding duplicates.
                If _Num_obrv_W Is Nothing Then
                    _Num_obrv_W = TearOff.Num_obrv
                End If
                Return _Num_obrv_W
            End Get
        End Property

        Public ReadOnly Property Empresa_obrv() As WhereParameter 
            Get
                If _Empresa_obrv_W Is Nothing Then
                    _Empresa_obrv_W = TearOff.Empresa_obrv
                End If
                Return _Empresa_obrv_W
            End Get
        End Property

        Public ReadOnly Property Obra_obrv() As WhereParameter 
            Get
                If _Obra_obrv_W Is Nothing Then
                    _Obra_obrv_W = TearOff.Obra_obrv
                End If
                Return _Obra_obrv_W
            End Get
        End Property

        Public ReadOnly Property ContratoFinanciamento_obrv() As WhereParameter 
            Get
                If _ContratoFinanciamento_obrv_W Is Nothing Then
                    _ContratoFinanciamento_obrv_W = TearOff.ContratoFinanciamento_obrv
                End If
                Return _ContratoFinanciamento_obrv_W
            End Get
        End Property

        ''' <summary>
        ''' Both steps are needed: clearing only the caches would leave the old conditions in the
        ''' Query, and flushing only the Query would leave the cached parameters pointing at
        ''' conditions that no longer take part.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_obrv_W = Nothing
            _Empresa_obrv_W = Nothing
            _Obra_obrv_W = Nothing
            _ContratoFinanciamento_obrv_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _Num_obrv_W As WhereParameter = Nothing
        Private _Empresa_obrv_W As WhereParameter = Nothing
        Private _Obra_obrv_W As WhereParameter = Nothing
        Private _ContratoFinanciamento_obrv_W As WhereParameter = Nothing

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Created on first use and then shared by all four cached column properties of this
        ''' clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

    End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters: cached per-column properties backed by a
    ''' TearOff that registers a new AggregateParameter on each access.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property


        Public ReadOnly Property Num_obrv() As AggregateParameter
            Get
                If _Num_obrv_W Is Nothing Then
                    _Num_obrv_W = TearOff.Num_obrv
                End If
                Return _Num_obrv_W
            End Get
        End Property

        Public ReadOnly Property Empresa_obrv() As AggregateParameter
            Get
                If _Empresa_obrv_W Is Nothing Then
                    _Empresa_obrv_W = TearOff.Empresa_obrv
                End If
                Return _Empresa_obrv_W
            End Get
        End Property

        Public ReadOnly Property Obra_obrv() As AggregateParameter
            Get
                If _Obra_obrv_W Is Nothing Then
                    _Obra_obrv_W = TearOff.Obra_obrv
                End If
                Return _Obra_obrv_W
            End Get
        End Property

        Public ReadOnly Property ContratoFinanciamento_obrv() As AggregateParameter
            Get
                If _ContratoFinanciamento_obrv_W Is Nothing Then
                    _ContratoFinanciamento_obrv_W = TearOff.ContratoFinanciamento_obrv
                End If
                Return _ContratoFinanciamento_obrv_W
            End Get
        End Property

        ''' <summary>
        ''' Drops the cached parameters and flushes the aggregate list in the Query, so the next
        ''' property read registers a fresh aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()

                _Num_obrv_W = Nothing
                _Empresa_obrv_W = Nothing
                _Obra_obrv_W = Nothing
                _ContratoFinanciamento_obrv_W = Nothing
                Me._entity.Query.FlushAggregateParameters()

        End Sub

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Unlike the where TearOff, registration here does not pass QuerySource, and no operand is
		''' set at creation.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Num_obrv() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Num_obrv, Parameters.Num_obrv)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Empresa_obrv() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_obrv, Parameters.Empresa_obrv)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property Obra_obrv() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Obra_obrv, Parameters.Obra_obrv)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Public ReadOnly Property ContratoFinanciamento_obrv() As AggregateParameter
				Get
					Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ContratoFinanciamento_obrv, Parameters.ContratoFinanciamento_obrv)
					Me._clause._entity.Query.AddAggregateParameter(param)
					Return param
				End Get
			End Property

			Private _clause as AggregateClause
		End Class
#End Region	

		Private _Num_obrv_W As AggregateParameter = Nothing
		Private _Empresa_obrv_W As AggregateParameter = Nothing
		Private _Obra_obrv_W As AggregateParameter = Nothing
		Private _ContratoFinanciamento_obrv_W As AggregateParameter = Nothing

    End Class

#End Region	

#Region "MyFields"

	''' <summary>
	''' Holds one Field slot per column, passed along with the column name to GetField by the typed
	''' properties.
	''' </summary>
	Private class MyFields
		Public Property Num_obrv() As Field
			Get
				Return _Num_obrv
			End Get
			Set(value As Field)
				_Num_obrv = value
			End Set
		End Property

		Public Property Empresa_obrv() As Field
			Get
				Return _Empresa_obrv
			End Get
			Set(value As Field)
				_Empresa_obrv = value
			End Set
		End Property

		Public Property Obra_obrv() As Field
			Get
				Return _Obra_obrv
			End Get
			Set(value As Field)
				_Obra_obrv = value
			End Set
		End Property

		Public Property ContratoFinanciamento_obrv() As Field
			Get
				Return _ContratoFinanciamento_obrv
			End Get
			Set(value As Field)
				_ContratoFinanciamento_obrv = value
			End Set
		End Property

		Private _Num_obrv As Field
		Private _Empresa_obrv As Field
		Private _Obra_obrv As Field
		Private _ContratoFinanciamento_obrv As Field
	
	End Class
#End Region	

	''' <summary>
	''' Adds only the base behavior; the overload taking an ObraVendaInfo further down also fills
	''' the new row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub
	
	Public Function LoadAll() As Boolean

		Dim listaParametros As ListDictionary = Nothing

		' No parameters are bound, so a Nothing list is passed.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros)

	End Function

	''' <summary>
	''' The parameter declarations from CriaDeclaracaoParametros come first, then the SELECT. The
	''' condition is still empty when it is joined into the text, and the key test from
	''' GetWherePrimaryKey is appended afterwards at the end of the WHERE.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_obrv As Integer) As Boolean

		Dim listaParametros As ListDictionary = New ListDictionary()
		Dim condition As String = ""
		listaParametros.Add(_ObraVenda.Parameters.Num_obrv, Num_obrv)

		Dim parmString As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		parmString += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & condition

		condition =  Me.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(parmString + condition, listaParametros) 

	End Function

	Private _objObraVendaColumnNames As ObraVendaColumnNames
	''' <summary>
	''' Lazily creates one ObraVendaColumnNames and returns the same instance afterwards, giving COM
	''' callers the column names that the ComVisible(False) ColumnNames class hides from them.
	''' </summary>
	Public Function ColumnNamesCOM() As ObraVendaColumnNames

		If _objObraVendaColumnNames Is Nothing Then
			_objObraVendaColumnNames = New ObraVendaColumnNames()
		End If

		Return _objObraVendaColumnNames

	End Function

	''' <summary>
	''' Each property calls the factory on every access. SQL types and sizes match the typed
	''' properties: Int for Integer, SmallInt for Short, VarChar sizes 5 and 20 for the two strings,
	''' and size 0 for the numeric ones.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>Public class Parameters

		Public Shared ReadOnly Property Num_obrv() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_obrv", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_obrv() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_obrv", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_obrv() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_obrv", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property ContratoFinanciamento_obrv() As Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ContratoFinanciamento_obrv", System.Data.SqlDbType.VarChar, 20)
			End Get
		End Property


	End Class

	''' <summary>
	''' Returns the same strings as the ColumnNames constants, but as instance properties on a COM
	''' class.
	''' </summary>
	<ComClass()> Public Class ObraVendaColumnNames

		Public Sub New()
			MyBase.New()
		End Sub

		Public ReadOnly Property Num_obrv() As String
			Get
				Return "Num_obrv"
			End Get
		End Property

		Public ReadOnly Property Empresa_obrv() As String
			Get
				Return "Empresa_obrv"
			End Get
		End Property

		Public ReadOnly Property Obra_obrv() As String
			Get
				Return "Obra_obrv"
			End Get
		End Property

		Public ReadOnly Property ContratoFinanciamento_obrv() As String
			Get
				Return "ContratoFinanciamento_obrv"
			End Get
		End Property

	End Class

#Region " ColumnNames "
    <System.Runtime.InteropServices.ComVisible(False)> Public class ColumnNames
	
		Public Const Num_obrv As String = "Num_obrv"
		Public Const Empresa_obrv As String = "Empresa_obrv"
		Public Const Obra_obrv As String = "Obra_obrv"
		Public Const ContratoFinanciamento_obrv As String = "ContratoFinanciamento_obrv"
	End Class
#End Region	

#Region "Individual Property's"
	''' <summary>
	''' Typed accessors read and write the current row through the base Get/Set helpers, locating
	''' the column by its Field slot and name.
	''' </summary>
	Public Overridable Property Num_obrv() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_obrv, "Num_obrv"))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_obrv, "Num_obrv"), value)
		End Set
	End Property

	Public Overridable Property Empresa_obrv() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_obrv, "Empresa_obrv"))
		End Get
		Set(ByVal value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_obrv, "Empresa_obrv"), value)
		End Set
	End Property

	Public Overridable Property Obra_obrv() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_obrv, "Obra_obrv"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_obrv, "Obra_obrv"), value)
		End Set
	End Property

	Public Overridable Property ContratoFinanciamento_obrv() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ContratoFinanciamento_obrv, "ContratoFinanciamento_obrv"))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.ContratoFinanciamento_obrv, "ContratoFinanciamento_obrv"), value)
		End Set
	End Property

#Region "String Property's"

	''' <summary>
	''' Maps a null column to an empty string and the reverse, so a null and an empty value cannot
	''' be told apart here: assigning "" to s_Obra_obrv stores null, not an empty string.
	''' </summary>
	Public Overridable Property s_Num_obrv() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_obrv) Then
				Return  String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_obrv, "Num_obrv"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ObraVenda.ColumnNames.Num_obrv)
			Else
				' Non-empty input is converted by SetIntegerAsString and then goes through the
				' typed setter, so its conversion rules apply to text such as "12".
				Me.Num_obrv = MyBase.SetIntegerAsString(value)
			End if
		End Set
	End Property

	Public Overridable Property s_Empresa_obrv() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_obrv) Then
				Return  String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_obrv, "Empresa_obrv"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ObraVenda.ColumnNames.Empresa_obrv)
			Else
				Me.Empresa_obrv = MyBase.SetShortAsString(value)
			End if
		End Set
	End Property

	Public Overridable Property s_Obra_obrv() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obra_obrv) Then
				Return  String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_obrv, "Obra_obrv"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ObraVenda.ColumnNames.Obra_obrv)
			Else
				Me.Obra_obrv = MyBase.SetStringAsString(value)
			End if
		End Set
	End Property

	Public Overridable Property s_ContratoFinanciamento_obrv() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ContratoFinanciamento_obrv) Then
				Return  String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ContratoFinanciamento_obrv, "ContratoFinanciamento_obrv"))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				Me.SetColumnNull(_ObraVenda.ColumnNames.ContratoFinanciamento_obrv)
			Else
				Me.ContratoFinanciamento_obrv = MyBase.SetStringAsString(value)
			End if
		End Set
	End Property

#End Region	
#End Region	

    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Created once per entity and bound to it, so all Where properties share the entity's Query.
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
    ''' Num_obrv is the identity, so it is left out of the column and placeholder lists and read
    ''' back instead as an output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command()
        Dim LF, FF As StringBuilder
        LF = New StringBuilder()
        FF = New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' CreateParameters appends Num_obrv last, which makes it bind to the final "?" in the
		' SELECT after the INSERT, since ADODB binds "?" by position.
		CreateParameters(cmd)

		For Each param As Parameter In cmd.Parameters
			' Comparison is by name only; the factory call just supplies the "@Num_obrv" text.
			If param.Name <> _ObraVenda.Parameters.Num_obrv.Name Then
		         LF.Append("[")
				' The column name is the parameter name without its "@", e.g. "@Obra_obrv" becomes
				' [Obra_obrv].
				LF.Append(param.Name.Replace("@", ""))
				LF.Append("],")
		         FF.Append("?,")
			End If
		Next

		Dim add As Parameter = New Parameter()

		add = cmd.Parameters(_ObraVenda.Parameters.Num_obrv.Name)
		add.Direction = ParameterDirectionEnum.adParamOutput
	
		' ToString(0, Length - 1) removes the trailing comma. With the three non-key parameters,
		' LF gives "[Empresa_obrv],[Obra_obrv],[ContratoFinanciamento_obrv]" and FF gives "?,?,?",
		' and the fourth "?" receives SCOPE_IDENTITY().
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object(){Me.QuerySource, LF.ToString(0, LF.Length - 1), FF.ToString(0, FF.Length - 1), "?"})

		Return cmd

	End Function

	''' <summary>
	''' All four parameters are appended; the base class builds the UPDATE text from that
	''' collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only the key parameter is needed, because the WHERE text comes from GetWherePrimaryKey,
	''' which uses the Num_obrv key.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim LF As StringBuilder = New StringBuilder()

		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_ObraVenda.Parameters.Num_obrv)
		cmd.CommandText =  Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd

	End Function

	''' <summary>
	''' The order matters to GetInsertCommand: the non-key columns come first and Num_obrv last,
	''' lining up with the placeholder order there.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)


		cmd.Parameters.Append(_ObraVenda.Parameters.Empresa_obrv)
		cmd.Parameters.Append(_ObraVenda.Parameters.Obra_obrv)
		cmd.Parameters.Append(_ObraVenda.Parameters.ContratoFinanciamento_obrv)
		cmd.Parameters.Append(_ObraVenda.Parameters.Num_obrv)
	End Sub

	''' <summary>
	''' The primary key and identity column are the same, which is why inserts omit it and delete
	''' matches on it alone.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() { "Num_obrv" }

	End Function

	Protected Overrides Function GetIdentityField() As String

		Return "Num_obrv"

	End Function

#Region "3 state Filtros"

	''' <summary>
	''' Positions the cursor by zero-based index. Index 2 makes two MoveNext calls from the first
	''' row and lands on the third. An Index of zero or less stays on the first row. An Index at or
	''' above RowCount makes RowCount - 1 moves, ending on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		If Index >= Me.RowCount Then
			Me.Rewind()
			' With RowCount zero the range 0 To -2 is empty, so only the Rewind happens.
			For x As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
			Return
		Else
			Me.Rewind()
			For x As Integer = 0 To (Index - 1)
                Me.MoveNext()
			Next
		End If
	End Sub
#End Region	

#Region "Joins"
    ''' <summary>
    ''' On first use the proxy is created and handed to Query.SetJoins once; later joins added to it
    ''' are seen by that Query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Wraps one JoinParameter and adds or reuses join conditions on it, keyed by alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the stored conditions and the cached properties together, so no cached
        ''' JoinCondition outlives its removal from the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_obrv_J = Nothing
            Me._Empresa_obrv_J = Nothing
            Me._Obra_obrv_J = Nothing
            Me._ContratoFinanciamento_obrv_J = Nothing
        End Sub

        ''' <summary>
        ''' The alias is the dictionary key. With no FromJoinClause it is the bare column, e.g.
        ''' "Obra_obrv"; otherwise it is qualified, e.g. "[X].[Obra_obrv]" for joined alias X. If
        ''' the key already exists, the stored condition is returned and the Operand argument is
        ''' ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim _rj As JoinCondition
            Dim [alias] As String

            If FromJoinClause Is Nothing Then
                [alias] = ColumnParameter.Name.Replace("@", "")
            Else
                [alias] = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey([alias]) Then
                _rj = Me._joinparameter.JoinConditions([alias])
            Else
                _rj = New JoinCondition([alias], ColumnParameter, "", Operand, False, Nothing)
                Me._joinparameter.AddJoinCondition(_rj)
            End If

            Return _rj
        End Function


        Public ReadOnly Property Num_obrv() As JoinCondition
            Get
                If _Num_obrv_J Is Nothing Then
                    _Num_obrv_J = TearOff.Num_obrv
                End If
                Return _Num_obrv_J
            End Get
        End Property

        Public ReadOnly Property Empresa_obrv() As JoinCondition
            Get
                If _Empresa_obrv_J Is Nothing Then
                    _Empresa_obrv_J = TearOff.Empresa_obrv
                End If
                Return _Empresa_obrv_J
            End Get
        End Property

        Public ReadOnly Property Obra_obrv() As JoinCondition
            Get
                If _Obra_obrv_J Is Nothing Then
                    _Obra_obrv_J = TearOff.Obra_obrv
                End If
                Return _Obra_obrv_J
            End Get
        End Property

        Public ReadOnly Property ContratoFinanciamento_obrv() As JoinCondition
            Get
                If _ContratoFinanciamento_obrv_J Is Nothing Then
                    _ContratoFinanciamento_obrv_J = TearOff.ContratoFinanciamento_obrv
                End If
                Return _ContratoFinanciamento_obrv_J
            End Get
        End Property


        Private _Num_obrv_J As JoinCondition = Nothing
        Private _Empresa_obrv_J As JoinCondition = Nothing
        Private _Obra_obrv_J As JoinCondition = Nothing
        Private _ContratoFinanciamento_obrv_J As JoinCondition = Nothing

        ''' <summary>
        ''' Each getter looks the column up by its plain name in JoinConditions before creating one,
        ''' so duplicates are avoided even across JoinClause wrappers that share the same
        ''' JoinParameter.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>Public class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
		
			Public ReadOnly Property Num_obrv() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Num_obrv") then
						cond = Me._clause.JoinConditions("Num_obrv")
					Else
						' The new condition is tagged with the "ObraVenda" table name and uses the
						' Equal operand.
						cond = New JoinCondition(ColumnNames.Num_obrv, _ObraVenda.Parameters.Num_obrv, "", WhereParameter.Operand.Equal, False, Nothing, "ObraVenda")
						Me._clause.AddJoinCondition(cond)
					End if
					Return cond
				End Get
			End Property
			
			Public ReadOnly Property Empresa_obrv() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Empresa_obrv") then
						cond = Me._clause.JoinConditions("Empresa_obrv")
					Else
						cond = New JoinCondition(ColumnNames.Empresa_obrv, _ObraVenda.Parameters.Empresa_obrv, "", WhereParameter.Operand.Equal, False, Nothing, "ObraVenda")
						Me._clause.AddJoinCondition(cond)
					End if
					Return cond
				End Get
			End Property
			
			Public ReadOnly Property Obra_obrv() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Obra_obrv") then
						cond = Me._clause.JoinConditions("Obra_obrv")
					Else
						cond = New JoinCondition(ColumnNames.Obra_obrv, _ObraVenda.Parameters.Obra_obrv, "", WhereParameter.Operand.Equal, False, Nothing, "ObraVenda")
						Me._clause.AddJoinCondition(cond)
					End if
					Return cond
				End Get
			End Property
			
			Public ReadOnly Property ContratoFinanciamento_obrv() As JoinCondition
				Get
					Dim cond As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ContratoFinanciamento_obrv") then
						cond = Me._clause.JoinConditions("ContratoFinanciamento_obrv")
					Else
						cond = New JoinCondition(ColumnNames.ContratoFinanciamento_obrv, _ObraVenda.Parameters.ContratoFinanciamento_obrv, "", WhereParameter.Operand.Equal, False, Nothing, "ObraVenda")
						Me._clause.AddJoinCondition(cond)
					End if
					Return cond
				End Get
			End Property
			
            Private _clause as JoinParameter
        End Class
	End Class

	<System.Runtime.InteropServices.ComVisible(False)>Public Class JoinsProxy 
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		''' <summary>
		''' Each read wraps the stored JoinParameter in a new JoinClause, so that clause's cached
		''' column properties start empty, while its TearOff still finds existing conditions by key.
		''' An unknown alias returns Nothing.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias as String) as JoinClause
			Get
				If Contains(JoinedAlias) Then
					Return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return nothing
				End If
			End Get
		End Property

    End Class

	Private _joins As JoinsProxy

#End region

#Region "ObjectBinding"

    ''' <summary>
    ''' The Catch only rethrows with Throw, which keeps the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objObraVendaInfo as ObraVendaInfo)
		Try
			ValidaDadosNotNull(objObraVendaInfo)
		Catch ex As Exception
			Throw
		End try
    End Sub

    Private Sub ValidaDELETE(Num_obrv as Integer)

    End Sub

    ''' <summary>
    ''' Only Obra_obrv is required. Missing names are gathered with a trailing comma, e.g.
    ''' "Obra_obrv,", and passed to ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objObraVendaInfo as ObraVendaInfo)
        Dim camposNull As String = ""
        Try
            If objObraVendaInfo.Obra_obrv Is Nothing Then
                camposNull += "Obra_obrv,"
            End If
		If camposNull <> "" Then
			Throw New ExceptionValoresInvalidos("", camposNull)
		End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' When rows are loaded, FindByPrimaryKey positions the view. A new row is added only if the
    ''' key is not found; otherwise the matching row is overwritten. Num_obrv is not copied, leaving
    ''' the key to the identity column or the existing row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objObraVendaInfo as ObraVendaInfo)
        Try
            ValidaDados(objObraVendaInfo)
		If Me.RowCount <> 0 Then
			Me.FindByPrimaryKey(objObraVendaInfo)
			If Me.DefaultView.EOF Then
				MyBase.AddNew()
			End If
		Else
			MyBase.AddNew()
		End If

            Me.Empresa_obrv = objObraVendaInfo.Empresa_obrv
            Me.Obra_obrv = objObraVendaInfo.Obra_obrv
            ' A null ContratoFinanciamento_obrv in the source is written as null, not as a default
            ' string.
            If objObraVendaInfo.IsColumnNull(objObraVendaInfo.ColumnNames().ContratoFinanciamento_obrv) Then
                Me.SetColumnNull(objObraVendaInfo.ColumnNames().ContratoFinanciamento_obrv)
            Else
                Me.ContratoFinanciamento_obrv = objObraVendaInfo.ContratoFinanciamento_obrv
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, calls the base insert, then returns whatever Num_obrv the info object holds
    ''' afterwards.
    ''' </summary>
    Public function Insert(ByVal objObraVendaInfo as ObraVendaInfo) as Integer
        Try
            ValidaDados(objObraVendaInfo)
            MyBase.Insert(objObraVendaInfo)
            Return objObraVendaInfo.Num_obrv
        Catch ex As Exception
            Throw
        End Try
    End function

    Public Sub Alter(ByVal objObraVendaInfo as ObraVendaInfo)
        Try
            ValidaDados(objObraVendaInfo)
            MyBase.Alter(objObraVendaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object carrying only the key and delegates to the overload below.
    ''' </summary>
    Public Sub Delete(Num_obrv as Integer)
        Try
            ValidaDELETE(Num_obrv)
            Dim objObraVendaInfo As ObraVendaInfo = New ObraVendaInfo
		objObraVendaInfo.Num_obrv = Num_obrv
            Delete(objObraVendaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objObraVendaInfo as ObraVendaInfo)
        ' The base delete runs first; then, if rows are loaded, the same row is removed from the
        ' in-memory view so the loaded data keeps matching.
        Dim objObraVenda as ObraVenda = New ObraVenda()
        Try
		ValidaDELETE(objObraVendaInfo.Num_obrv)
            MyBase.Delete(objObraVendaInfo)
		If Me.RowCount <> 0 Then
			' Position and filter are saved before FindByPrimaryKey moves the view and restored
			' afterwards, so the caller's cursor and filter come back as they were.
			Me.ArmazenarPosicaoEFiltro()
			Dim novoLocalizador As ObraVendaInfo = New ObraVendaInfo()
			novoLocalizador.Num_obrv = objObraVendaInfo.Num_obrv
			Me.FindByPrimaryKey(novoLocalizador)
			If Not Me.DefaultView.EOF Then
				Me.DefaultView.Delete()
				' AcceptChanges commits the view removal locally so it is not treated as a pending
				' change.
				Me.AcceptChanges()
			End If
			Me.RestaurarPosicaoFiltro()
		End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As ObraVendaInfo
        Dim dados As ObraVendaInfo = New ObraVendaInfo()
        ' The test fails when the view is at EOF or BOF, that is, when there is no current row.
        ' In that case every field of the returned object is left at its default.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
		dados.Num_obrv = Me.Num_obrv
		dados.Empresa_obrv = Me.Empresa_obrv
		dados.Obra_obrv = Me.Obra_obrv
            ' When the column is null, the info field keeps its default instead of getting a
            ' converted null.
            If Not MyBase.IsColumnNull("ContratoFinanciamento_obrv") Then
                dados.ContratoFinanciamento_obrv = Me.ContratoFinanciamento_obrv
            End If

        End If
        Return dados
    End Function

#End Region


End Class
