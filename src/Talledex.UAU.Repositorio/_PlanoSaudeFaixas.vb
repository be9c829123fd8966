' Maps rows of the PlanoSaudeFaixas table onto an entity built on SqlClientEntity, exposing each
' of its eight columns as a typed property and as a string property over the current row. Query
' building goes through nested helpers: Where, Aggregate and Joins hand out per-column parameter
' or condition objects that register themselves on the entity's shared Query, and their reset
' methods clear both the cached objects and the registered entries. The insert, update and delete
' commands are built here as text commands with positional "?" markers. They are keyed on
' CodPlano_psf, CodPst_psf and Num_psf, and Num_psf is the identity column read back after an
' insert. PlanoSaudeFaixasInfo objects carry data in and out: AddNew, Insert and Alter validate
' them first, Delete also drops the matching cached row, and GetInfoData copies the current row
' back out.
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports System.Text
Imports Talledex.UAU.DAL

Imports UAUADODB

''' <summary>
''' Every SQL string built below uses QuerySource, which the constructor sets to the table name. The
''' three-part key order CodPlano_psf, CodPst_psf, Num_psf is repeated in GetPrimaryKeyFields,
''' GetDeleteCommand and LoadByPrimaryKey, and these must stay in step.
''' </summary>
Public MustInherit Class _PlanoSaudeFaixas
	Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Each column property of this clause asks TearOff for a parameter only on its first read and
    ''' then keeps it. Reading Where.Num_psf many times therefore adds a single condition to the
    ''' query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' One tear-off per clause, created on first use and never reset. It holds nothing but the
		''' back reference to this clause, so keeping it across WhereClauseReset has no effect on
		''' the next query.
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
		''' Unlike the cached properties of WhereClause, every read here builds a new Equal
		''' parameter and appends it to the entity's Query under QuerySource. Reading Num_psf twice
		''' appends two Num_psf conditions.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_psf() As WhereParameter
				Get
					' The parameter is paired with the matching entry of Parameters, which carries
					' the SQL type used when the value is bound.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_psf, Parameters.Num_psf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FaixaInicio_psf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.FaixaInicio_psf, Parameters.FaixaInicio_psf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FaixaTermino_psf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.FaixaTermino_psf, Parameters.FaixaTermino_psf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorFaixa_psf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorFaixa_psf, Parameters.ValorFaixa_psf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_psf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_psf, Parameters.DataAlt_psf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPst_psf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPst_psf, Parameters.CodPst_psf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPlano_psf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPlano_psf, Parameters.CodPlano_psf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_psf() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_psf, Parameters.UsrAlt_psf, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference used to reach the owning entity's Query and QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' Lazily filled from TearOff. The cached object stays in use until WhereClauseReset sets
		''' the field back to Nothing.
		''' </summary>
		Public ReadOnly Property Num_psf() As WhereParameter 
			Get
				If _Num_psf_W Is Nothing Then
					_Num_psf_W = TearOff.Num_psf
				End If
				Return _Num_psf_W
			End Get
		End Property

		Public ReadOnly Property FaixaInicio_psf() As WhereParameter 
			Get
				If _FaixaInicio_psf_W Is Nothing Then
					_FaixaInicio_psf_W = TearOff.FaixaInicio_psf
				End If
				Return _FaixaInicio_psf_W
			End Get
		End Property

		Public ReadOnly Property FaixaTermino_psf() As WhereParameter 
			Get
				If _FaixaTermino_psf_W Is Nothing Then
					_FaixaTermino_psf_W = TearOff.FaixaTermino_psf
				End If
				Return _FaixaTermino_psf_W
			End Get
		End Property

		Public ReadOnly Property ValorFaixa_psf() As WhereParameter 
			Get
				If _ValorFaixa_psf_W Is Nothing Then
					_ValorFaixa_psf_W = TearOff.ValorFaixa_psf
				End If
				Return _ValorFaixa_psf_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_psf() As WhereParameter 
			Get
				If _DataAlt_psf_W Is Nothing Then
					_DataAlt_psf_W = TearOff.DataAlt_psf
				End If
				Return _DataAlt_psf_W
			End Get
		End Property

		Public ReadOnly Property CodPst_psf() As WhereParameter 
			Get
				If _CodPst_psf_W Is Nothing Then
					_CodPst_psf_W = TearOff.CodPst_psf
				End If
				Return _CodPst_psf_W
			End Get
		End Property

		Public ReadOnly Property CodPlano_psf() As WhereParameter 
			Get
				If _CodPlano_psf_W Is Nothing Then
					_CodPlano_psf_W = TearOff.CodPlano_psf
				End If
				Return _CodPlano_psf_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_psf() As WhereParameter 
			Get
				If _UsrAlt_psf_W Is Nothing Then
					_UsrAlt_psf_W = TearOff.UsrAlt_psf
				End If
				Return _UsrAlt_psf_W
			End Get
		End Property

		''' <summary>
		''' Nothing means the column has not been requested since construction or the last
		''' WhereClauseReset. A non-Nothing value is a parameter that was already added to the
		''' query.
		''' </summary>
		Private _Num_psf_W As WhereParameter = Nothing
		Private _FaixaInicio_psf_W As WhereParameter = Nothing
		Private _FaixaTermino_psf_W As WhereParameter = Nothing
		Private _ValorFaixa_psf_W As WhereParameter = Nothing
		Private _DataAlt_psf_W As WhereParameter = Nothing
		Private _CodPst_psf_W As WhereParameter = Nothing
		Private _CodPlano_psf_W As WhereParameter = Nothing
		Private _UsrAlt_psf_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves are needed. If only the query were flushed, the cached fields would keep
		''' returning parameters that the query no longer holds, and they would never be added
		''' again. If only the fields were cleared, the old conditions would stay in the query next
		''' to new ones.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_psf_W = Nothing
			_FaixaInicio_psf_W = Nothing
			_FaixaTermino_psf_W = Nothing
			_ValorFaixa_psf_W = Nothing
			_DataAlt_psf_W = Nothing
			_CodPst_psf_W = Nothing
			_CodPlano_psf_W = Nothing
			_UsrAlt_psf_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives every parameter this clause creates.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

    ''' <summary>
    ''' Created once per entity, so cached where parameters persist across calls until
    ''' WhereClauseReset.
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
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same caching and tear-off scheme as WhereClause, but parameters go to the query's aggregate
    ''' list, and no QuerySource is passed with them.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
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

		''' <summary>
		''' Each read appends a new aggregate parameter. Repeated reads add repeated entries, while
		''' the cached properties of AggregateClause add one per column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_psf() As AggregateParameter
				Get
					' The local is named where, but the object is an aggregate parameter
					' registered through AddAggregateParameter.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_psf, Parameters.Num_psf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FaixaInicio_psf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FaixaInicio_psf, Parameters.FaixaInicio_psf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FaixaTermino_psf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FaixaTermino_psf, Parameters.FaixaTermino_psf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorFaixa_psf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorFaixa_psf, Parameters.ValorFaixa_psf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_psf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_psf, Parameters.DataAlt_psf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPst_psf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPst_psf, Parameters.CodPst_psf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPlano_psf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPlano_psf, Parameters.CodPlano_psf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_psf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_psf, Parameters.UsrAlt_psf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		
		''' <summary>
		''' Cached after the first read, so a column is aggregated once until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Num_psf() As AggregateParameter 
			Get
				If _Num_psf_W Is Nothing Then
					_Num_psf_W = TearOff.Num_psf
				End If
				Return _Num_psf_W
			End Get
		End Property

		Public ReadOnly Property FaixaInicio_psf() As AggregateParameter 
			Get
				If _FaixaInicio_psf_W Is Nothing Then
					_FaixaInicio_psf_W = TearOff.FaixaInicio_psf
				End If
				Return _FaixaInicio_psf_W
			End Get
		End Property

		Public ReadOnly Property FaixaTermino_psf() As AggregateParameter 
			Get
				If _FaixaTermino_psf_W Is Nothing Then
					_FaixaTermino_psf_W = TearOff.FaixaTermino_psf
				End If
				Return _FaixaTermino_psf_W
			End Get
		End Property

		Public ReadOnly Property ValorFaixa_psf() As AggregateParameter 
			Get
				If _ValorFaixa_psf_W Is Nothing Then
					_ValorFaixa_psf_W = TearOff.ValorFaixa_psf
				End If
				Return _ValorFaixa_psf_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_psf() As AggregateParameter 
			Get
				If _DataAlt_psf_W Is Nothing Then
					_DataAlt_psf_W = TearOff.DataAlt_psf
				End If
				Return _DataAlt_psf_W
			End Get
		End Property

		Public ReadOnly Property CodPst_psf() As AggregateParameter 
			Get
				If _CodPst_psf_W Is Nothing Then
					_CodPst_psf_W = TearOff.CodPst_psf
				End If
				Return _CodPst_psf_W
			End Get
		End Property

		Public ReadOnly Property CodPlano_psf() As AggregateParameter 
			Get
				If _CodPlano_psf_W Is Nothing Then
					_CodPlano_psf_W = TearOff.CodPlano_psf
				End If
				Return _CodPlano_psf_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_psf() As AggregateParameter 
			Get
				If _UsrAlt_psf_W Is Nothing Then
					_UsrAlt_psf_W = TearOff.UsrAlt_psf
				End If
				Return _UsrAlt_psf_W
			End Get
		End Property

		''' <summary>
		''' Nothing means the column has not been requested since the last AggregateClauseReset.
		''' </summary>
		Private _Num_psf_W As AggregateParameter = Nothing
		Private _FaixaInicio_psf_W As AggregateParameter = Nothing
		Private _FaixaTermino_psf_W As AggregateParameter = Nothing
		Private _ValorFaixa_psf_W As AggregateParameter = Nothing
		Private _DataAlt_psf_W As AggregateParameter = Nothing
		Private _CodPst_psf_W As AggregateParameter = Nothing
		Private _CodPlano_psf_W As AggregateParameter = Nothing
		Private _UsrAlt_psf_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the query's aggregate list together, for the
		''' same reason as WhereClauseReset: otherwise a cached parameter would be returned without
		''' being registered again.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_psf_W = Nothing
		_FaixaInicio_psf_W = Nothing
		_FaixaTermino_psf_W = Nothing
		_ValorFaixa_psf_W = Nothing
		_DataAlt_psf_W = Nothing
		_CodPst_psf_W = Nothing
		_CodPlano_psf_W = Nothing
		_UsrAlt_psf_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	

    ''' <summary>
    ''' One AggregateClause per entity, created on first use.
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
#End Region	

	''' <summary>
	''' Builds "INSERT INTO [table] (cols) VALUES (?,...) SELECT ? = SCOPE_IDENTITY()". Markers bind
	''' by position, so the seven non-identity parameters fill the VALUES list in CreateParameters
	''' order, and Num_psf, appended last, fills the trailing marker.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
    
		Dim cmd As Command = New Command()
		Dim strColumns As New StringBuilder
		Dim strParameters As New StringBuilder

    	cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Fills cmd.Parameters with all eight parameters. The loop below skips Num_psf when
		' listing columns, because the database generates the identity value.
		CreateParameters( cmd )

		For Each p As Parameter In cmd.Parameters
			' The comparison is by name, since each read of Parameters.Num_psf returns a new
			' Parameter object.
			If p.Name <> Parameters.Num_psf.Name Then
				strColumns.Append( "[" )
        		' Turns the parameter name into the column name, for example "@FaixaInicio_psf"
        		' becomes "[FaixaInicio_psf],".
        		strColumns.Append( p.Name.Replace( "@", "" ) )
		    	strColumns.Append( "]," )
				strParameters.Append( "?," )
			End If
		Next
		
		Dim Num_psfParam As New ParameterClass()
    	
        
		' Marks Num_psf as output so the SELECT after the INSERT can write the new identity value
		' into it.
		cmd.Parameters( Parameters.Num_psf.Name ).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		
		
		
		' ToString(0, Length - 1) removes the trailing comma from each list. With seven columns
		' the VALUES list is "?,?,?,?,?,?,?", and the fourth format argument adds the eighth
		' marker. SCOPE_IDENTITY returns the identity generated by this INSERT's scope.
		cmd.CommandText = String.Format( "INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, strColumns.ToString( 0, strColumns.Length - 1 ), strParameters.ToString( 0, strParameters.Length - 1 ), "?"} )
        Return cmd

	End Function

	''' <summary>
	''' Uses the same eight parameters as the insert, and GetSQLUpdate produces the statement text
	''' from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
    
		Dim cmd As Command = New Command()
    
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters( cmd )
		cmd.CommandText = Me.GetSQLUpdate( cmd.Parameters )
		
        Return cmd

	End Function

	''' <summary>
	''' Only the three key parameters are bound, in the same order as GetPrimaryKeyFields. The
	''' generated WHERE clause is expected to line up with them.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
    
		Dim whereParameters As New StringBuilder()
  
		Dim cmd As Command = New Command()
    
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append( Parameters.CodPlano_psf )
		cmd.Parameters.Append( Parameters.CodPst_psf )
		cmd.Parameters.Append( Parameters.Num_psf )

		' The text built from the parameters comes first, and the DELETE statement is appended
		' after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros( cmd )

		
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
       	
        Return cmd

	End Function

	''' <summary>
	''' The order here is the binding order for the insert's positional markers. Num_psf has to stay
	''' last, because GetInsertCommand places its marker after the VALUES list.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command )

		
		cmd.Parameters.Append( Parameters.FaixaInicio_psf )
		cmd.Parameters.Append( Parameters.FaixaTermino_psf )
		cmd.Parameters.Append( Parameters.ValorFaixa_psf )
		cmd.Parameters.Append( Parameters.DataAlt_psf )
		cmd.Parameters.Append( Parameters.CodPst_psf )
		cmd.Parameters.Append( Parameters.CodPlano_psf )
		cmd.Parameters.Append( Parameters.UsrAlt_psf )
		cmd.Parameters.Append( Parameters.Num_psf )
	End Sub

	''' <summary>
	''' Key columns in the same order used when key parameters are appended for delete and load.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.CodPlano_psf, ColumnNames.CodPst_psf, ColumnNames.Num_psf}
	End Function

	''' <summary>
	''' Names the column that GetInsertCommand reads back through SCOPE_IDENTITY.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return ColumnNames.Num_psf
	End Function
	
	
	''' <summary>
	''' Each shared property builds a new Parameter on every read, so callers never share a
	''' parameter instance. Parameter names are the column names prefixed with "@".
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class Parameters 
		
		Public Shared ReadOnly Property Num_psf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_psf",System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property FaixaInicio_psf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@FaixaInicio_psf",System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property FaixaTermino_psf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@FaixaTermino_psf",System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValorFaixa_psf As Parameter
			Get
				' ValorFaixa_psf is the only parameter typed with the ADO DataTypeEnum instead of
				' SqlDbType, and the only one given an extra Short argument.
				Return UAUADODBUtil.CriaADODBAParameter("@ValorFaixa_psf",UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_psf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_psf",System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodPst_psf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPst_psf",System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodPlano_psf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPlano_psf",System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_psf As Parameter
			Get
				' UsrAlt_psf is the only parameter given a size other than 0.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_psf",System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
	End Class

    ''' <summary>
    ''' ColumnNames is marked not COM-visible, so this ComClass exposes the same column-name strings
    ''' through instance properties.
    ''' </summary>
    <ComClass()>
    Public Class PlanoSaudeFaixasColumnNames
        
        Public ReadOnly Property Num_psf As String
            Get
                Return ColumnNames.Num_psf
            End Get
        End Property
        
        Public ReadOnly Property FaixaInicio_psf As String
            Get
                Return ColumnNames.FaixaInicio_psf
            End Get
        End Property
        
        Public ReadOnly Property FaixaTermino_psf As String
            Get
                Return ColumnNames.FaixaTermino_psf
            End Get
        End Property
        
        Public ReadOnly Property ValorFaixa_psf As String
            Get
                Return ColumnNames.ValorFaixa_psf
            End Get
        End Property
        
        Public ReadOnly Property DataAlt_psf As String
            Get
                Return ColumnNames.DataAlt_psf
            End Get
        End Property
        
        Public ReadOnly Property CodPst_psf As String
            Get
                Return ColumnNames.CodPst_psf
            End Get
        End Property
        
        Public ReadOnly Property CodPlano_psf As String
            Get
                Return ColumnNames.CodPlano_psf
            End Get
        End Property
        
        Public ReadOnly Property UsrAlt_psf As String
            Get
                Return ColumnNames.UsrAlt_psf
            End Get
        End Property
        
    End Class
    
	''' <summary>
	''' The constants match both the property names and the parameter names without their "@"
	''' prefix.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
        
        Public Const Num_psf As String = "Num_psf"
        Public Const FaixaInicio_psf As String = "FaixaInicio_psf"
        Public Const FaixaTermino_psf As String = "FaixaTermino_psf"
        Public Const ValorFaixa_psf As String = "ValorFaixa_psf"
        Public Const DataAlt_psf As String = "DataAlt_psf"
        Public Const CodPst_psf As String = "CodPst_psf"
        Public Const CodPlano_psf As String = "CodPlano_psf"
        Public Const UsrAlt_psf As String = "UsrAlt_psf"

	End Class

    ''' <summary>
    ''' One Field slot per column. Every typed accessor passes its slot to GetField together with
    ''' the column name.
    ''' </summary>
    Private Class MyFields
        Public Property Num_psf As Field
        Public Property FaixaInicio_psf As Field
        Public Property FaixaTermino_psf As Field
        Public Property ValorFaixa_psf As Field
        Public Property DataAlt_psf As Field
        Public Property CodPst_psf As Field
        Public Property CodPlano_psf As Field
        Public Property UsrAlt_psf As Field
    End Class
    Private fields As New MyFields

    ''' <summary>
    ''' Sets the table name used by every command, load and join condition in this class.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "PlanoSaudeFaixas"
    End Sub


    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Selects every row and column of the table, with an empty parameter list, and returns the
    ''' Boolean from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim listaParametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The SQL is the text built from the three key parameters, then "SELECT * FROM
    ''' [PlanoSaudeFaixas] WHERE ", then the condition from GetWherePrimaryKey. The parameters are
    ''' added in key order so they match that condition.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodPlano_psf As Integer, ByVal CodPst_psf As Integer, ByVal Num_psf As Integer) As Boolean
        Dim listaParametros As New ListDictionary()
        Dim sWhere As String = ""

        listaParametros.Add( Parameters.CodPlano_psf, CodPlano_psf )
        listaParametros.Add( Parameters.CodPst_psf, CodPst_psf )
        listaParametros.Add( Parameters.Num_psf, Num_psf )

        
    	Dim sCommand As String = UAUADODBUtil.CriaDeclaracaoParametros( listaParametros )

    	sCommand += "SELECT * FROM " + _
						  "[" + Me.QuerySource + "] WHERE " + sWhere
		
    	sCommand += Me.GetWherePrimaryKey

        Return MyBase.LoadFromSql(sCommand, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function
    
    Private _colunas As PlanoSaudeFaixasColumnNames
    ''' <summary>
    ''' Creates one column-name wrapper per entity on first call and returns it on later calls.
    ''' </summary>
    Public Function ColumnNamesCOM() As PlanoSaudeFaixasColumnNames
	    If _colunas Is Nothing Then 
	        _colunas = New PlanoSaudeFaixasColumnNames()
	    End If
        Return _colunas
    
    End Function
            
    
    ''' <summary>
    ''' Reads and writes the current row through the base-class Field helpers. The other typed
    ''' properties below follow the same pattern with their own column.
    ''' </summary>
    Public Overridable Property Num_psf() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_psf, ColumnNames.Num_psf))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_psf, ColumnNames.Num_psf), Value)
        End Set
    End Property
    
    Public Overridable Property FaixaInicio_psf() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.FaixaInicio_psf, ColumnNames.FaixaInicio_psf))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.FaixaInicio_psf, ColumnNames.FaixaInicio_psf), Value)
        End Set
    End Property
    
    Public Overridable Property FaixaTermino_psf() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.FaixaTermino_psf, ColumnNames.FaixaTermino_psf))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.FaixaTermino_psf, ColumnNames.FaixaTermino_psf), Value)
        End Set
    End Property
    
    Public Overridable Property ValorFaixa_psf() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValorFaixa_psf, ColumnNames.ValorFaixa_psf))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValorFaixa_psf, ColumnNames.ValorFaixa_psf), Value)
        End Set
    End Property
    
    Public Overridable Property DataAlt_psf() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_psf, ColumnNames.DataAlt_psf))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_psf, ColumnNames.DataAlt_psf), Value)
        End Set
    End Property
    
    Public Overridable Property CodPst_psf() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPst_psf, ColumnNames.CodPst_psf))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodPst_psf, ColumnNames.CodPst_psf), Value)
        End Set
    End Property
    
    Public Overridable Property CodPlano_psf() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPlano_psf, ColumnNames.CodPlano_psf))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodPlano_psf, ColumnNames.CodPlano_psf), Value)
        End Set
    End Property
    
    Public Overridable Property UsrAlt_psf() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_psf, ColumnNames.UsrAlt_psf))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_psf, ColumnNames.UsrAlt_psf), Value)
        End Set
    End Property
    
    
    ''' <summary>
    ''' String view of Num_psf: a null column reads as String.Empty, and assigning String.Empty sets
    ''' the column to null. For any other text, the value is converted by SetIntegerAsString and
    ''' stored through the typed property.
    ''' </summary>
    Public Overridable Property s_Num_psf() As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_psf) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.Num_psf, ColumnNames.Num_psf))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's = treats Nothing as equal to String.Empty, so assigning Nothing also sets the
            ' column to null.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_psf)
            Else
                Me.Num_psf = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_FaixaInicio_psf() As String
        Get
            ' Without the null check, the base conversion would be asked to format a null column.
            If Me.IsColumnNull(ColumnNames.FaixaInicio_psf) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.FaixaInicio_psf, ColumnNames.FaixaInicio_psf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.FaixaInicio_psf)
            Else
                Me.FaixaInicio_psf = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_FaixaTermino_psf() As String
        Get
            If Me.IsColumnNull(ColumnNames.FaixaTermino_psf) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.FaixaTermino_psf, ColumnNames.FaixaTermino_psf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.FaixaTermino_psf)
            Else
                ' For example, assigning "10" parses to 10 and stores it through FaixaTermino_psf.
                ' Assigning "" stores null instead.
                Me.FaixaTermino_psf = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_ValorFaixa_psf() As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorFaixa_psf) Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValorFaixa_psf, ColumnNames.ValorFaixa_psf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorFaixa_psf)
            Else
                ' The text is parsed by SetDoubleAsString before it is stored as a Double.
                Me.ValorFaixa_psf = Me.SetDoubleAsString(Value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_DataAlt_psf() As String
        Get
            If Me.IsColumnNull(ColumnNames.DataAlt_psf) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataAlt_psf, ColumnNames.DataAlt_psf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataAlt_psf)
            Else
                ' The text is parsed by SetDateTimeAsString before it is stored as a DateTime.
                Me.DataAlt_psf = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_CodPst_psf() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodPst_psf) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.CodPst_psf, ColumnNames.CodPst_psf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodPst_psf)
            Else
                Me.CodPst_psf = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_CodPlano_psf() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodPlano_psf) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.CodPlano_psf, ColumnNames.CodPlano_psf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodPlano_psf)
            Else
                Me.CodPlano_psf = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_UsrAlt_psf() As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrAlt_psf) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(Me.fields.UsrAlt_psf, ColumnNames.UsrAlt_psf))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_psf)
            Else
                ' Even for a string column, the value goes through SetStringAsString before it is
                ' stored.
                Me.UsrAlt_psf = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Always rewinds and then moves forward, so the cost grows with Index whatever the current row
    ''' is. Index 3 lands on the fourth row. Any Index at or above RowCount moves RowCount - 1
    ''' times, to the last row. Zero or a negative Index stays on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' if needed move forward 
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' When RowCount is 0 or 1 this range is empty, so only the rewind takes place.
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else ' if needed move backwards
            MyBase.Rewind()
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' The proxy is created and handed to the query once, on first access of Joins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Only the not-null checks run here. Throw without an argument rethrows with the original
    ''' stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPlanoSaudeFaixasInfo As UAU.Repositorio.PlanoSaudeFaixasInfo)
	    Try
		    ValidaDadosNotNull(objPlanoSaudeFaixasInfo)
	    Catch ex As Exception
		    Throw
	    End Try
	End Sub
	
	 ''' <summary>
	 ''' Called before every delete with the key values, and currently performs no checks.
	 ''' </summary>
	 Private Sub ValidaDELETE(ByVal CodPlano_psf As Integer, ByVal CodPst_psf As Integer, ByVal Num_psf As Integer)
    
    End Sub

	''' <summary>
	''' Collects the name of every missing required field before throwing, so one exception lists
	''' them all. With both fields missing, the text is "DataAlt_psf,UsrAlt_psf,".
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objPlanoSaudeFaixasInfo As UAU.Repositorio.PlanoSaudeFaixasInfo)
		dim erro as string = ""			
		
	    Try
		    ' A DataAlt_psf equal to this CDate midnight constant counts as not supplied.
		    If objPlanoSaudeFaixasInfo.DataAlt_psf = CDate("#12:00:00 AM#") Then
			    erro = erro + "DataAlt_psf,"
		    End If
		    ' Only Nothing is rejected here, so an empty string passes.
		    If objPlanoSaudeFaixasInfo.UsrAlt_psf Is Nothing Then
			    erro = erro + "UsrAlt_psf,"
		    End If
		
		    If erro <> "" Then
			    Throw New ExceptionValoresInvalidos("", erro)
		    End If
	    Catch ex As Exception
		    Throw
	    End Try
	End Sub
	
    ''' <summary>
    ''' Works on the loaded rows, not the database. If the key is already loaded, that row is
    ''' overwritten; otherwise a new row is added. Num_psf is not copied from the info object.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPlanoSaudeFaixasInfo As PlanoSaudeFaixasInfo)

	    Try
		    ValidaDados(objPlanoSaudeFaixasInfo)

		    ' With no rows loaded, there is nothing to search, so a new row is added directly.
		    If MyBase.RowCount <> 0 Then
			
			    MyBase.FindByPrimaryKey(objPlanoSaudeFaixasInfo)
			
			    ' EOF after FindByPrimaryKey means no loaded row has this key.
			    If Me.DefaultView.EOF Then
				    MyBase.AddNew()
			    End If
		    Else
			    MyBase.AddNew()
		    End If
		    
		    Me.FaixaInicio_psf = objPlanoSaudeFaixasInfo.FaixaInicio_psf 
            ' FaixaTermino_psf is the only column copied with a null check, so a null on the info
            ' object stays null in the row.
            If objPlanoSaudeFaixasInfo.IsColumnNull(objPlanoSaudeFaixasInfo.ColumnNames().FaixaTermino_psf)  Then
			    MyBase.SetColumnNull(objPlanoSaudeFaixasInfo.ColumnNames().FaixaTermino_psf)
		    Else
			    Me.FaixaTermino_psf = objPlanoSaudeFaixasInfo.FaixaTermino_psf 
		    End If
		    Me.ValorFaixa_psf = objPlanoSaudeFaixasInfo.ValorFaixa_psf 
		    Me.DataAlt_psf = objPlanoSaudeFaixasInfo.DataAlt_psf 
		    Me.CodPst_psf = objPlanoSaudeFaixasInfo.CodPst_psf 
		    Me.CodPlano_psf = objPlanoSaudeFaixasInfo.CodPlano_psf 
		    Me.UsrAlt_psf = objPlanoSaudeFaixasInfo.UsrAlt_psf 
	    Catch ex As Exception
		    Throw
	    End Try
    
    End Sub
	
	''' <summary>
	''' Validates, inserts through the base class, and returns the Num_psf held by the info object
	''' after that call.
	''' </summary>
	Public Function Insert(ByVal objPlanoSaudeFaixasInfo As PlanoSaudeFaixasInfo) As Int32

	    Try
		    ValidaDados(objPlanoSaudeFaixasInfo)
		    
		    MyBase.Insert(objPlanoSaudeFaixasInfo)
            
            Return objPlanoSaudeFaixasInfo.Num_psf
            
	    Catch ex As Exception
		    Throw
	    End Try
    
    End Function

	''' <summary>
	''' Validates the same two required fields as Insert before the base class applies the change.
	''' </summary>
	Public Sub Alter(ByVal objPlanoSaudeFaixasInfo As PlanoSaudeFaixasInfo)

	    Try
		    ValidaDados(objPlanoSaudeFaixasInfo)
		    
            
		    MyBase.Alter(objPlanoSaudeFaixasInfo)

	    Catch ex As Exception
		    Throw
	    End Try
    
    End Sub
    
    ''' <summary>
    ''' Builds an info object holding only the three key values and passes it to the other Delete
    ''' overload.
    ''' </summary>
    Public Sub Delete(ByVal CodPlano_psf As Integer, ByVal CodPst_psf As Integer, ByVal Num_psf As Integer)

	    Try
		    ValidaDELETE(CodPlano_psf,CodPst_psf,Num_psf) 
			Dim objPlanoSaudeFaixasInfo As New PlanoSaudeFaixasInfo()

		objPlanoSaudeFaixasInfo.CodPlano_psf = CodPlano_psf

		objPlanoSaudeFaixasInfo.CodPst_psf = CodPst_psf

		objPlanoSaudeFaixasInfo.Num_psf = Num_psf

			Delete(objPlanoSaudeFaixasInfo)
	    Catch ex As Exception
		    Throw
	    End Try
    
    End Sub

	''' <summary>
	''' Deletes the row in the database through the base class, then removes the same key from the
	''' loaded rows, so the cached data agrees without reloading.
	''' </summary>
	Public Sub Delete(ByVal objPlanoSaudeFaixasInfo As PlanoSaudeFaixasInfo)
		Dim objPlanoSaudeFaixas As New PlanoSaudeFaixas()

	    Try
		    ValidaDELETE( objPlanoSaudeFaixasInfo.CodPlano_psf, objPlanoSaudeFaixasInfo.CodPst_psf, objPlanoSaudeFaixasInfo.Num_psf) 
		
		    MyBase.Delete(objPlanoSaudeFaixasInfo)
            
            If MyBase.RowCount <> 0 Then
	            ' The position and filter are saved before FindByPrimaryKey moves the cursor, and
	            ' restored after the local delete.
	            MyBase.ArmazenarPosicaoEFiltro()
                ' The search uses a copy that carries only the key fields.
                Dim copiaPSF As PlanoSaudeFaixasInfo = New PlanoSaudeFaixasInfo()
                copiaPSF.CodPlano_psf = objPlanoSaudeFaixasInfo.CodPlano_psf 
			    copiaPSF.CodPst_psf = objPlanoSaudeFaixasInfo.CodPst_psf 
			    copiaPSF.Num_psf = objPlanoSaudeFaixasInfo.Num_psf 
			    MyBase.FindByPrimaryKey(copiaPSF)
			
			    ' If the row was not loaded, only the database delete takes effect.
			    If Not Me.DefaultView.EOF Then
				    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
				    ' The row is already gone from the database, so only the cached copy is
				    ' deleted and its change accepted here.
				    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
			    End If
                
                MyBase.RestaurarPosicaoFiltro()
		    End If
	    Catch ex As Exception
		    Throw
	    End Try
    
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object, so the cursor position decides which row is
    ''' returned. When the view has no current row (BOF or EOF), the object comes back with no
    ''' fields set. A null FaixaTermino_psf is left unset in the result.
    ''' </summary>
    Public Function GetInfoData() As PlanoSaudeFaixasInfo
		Dim objPlanoSaudeFaixasInfo As New PlanoSaudeFaixasInfo()

        If Me.DefaultView.EOF Or Me.DefaultView.BOF Then
        Else
	        
	        
	        objPlanoSaudeFaixasInfo.Num_psf = Me.Num_psf
	        objPlanoSaudeFaixasInfo.FaixaInicio_psf = Me.FaixaInicio_psf
            ' Reading FaixaTermino_psf on a null column is skipped, so the info object keeps its
            ' default value for that field.
            If Not MyBase.IsColumnNull(ColumnNames.FaixaTermino_psf) Then
	         objPlanoSaudeFaixasInfo.FaixaTermino_psf = Me.FaixaTermino_psf
	        End If
	        objPlanoSaudeFaixasInfo.ValorFaixa_psf = Me.ValorFaixa_psf
	        objPlanoSaudeFaixasInfo.DataAlt_psf = Me.DataAlt_psf
	        objPlanoSaudeFaixasInfo.CodPst_psf = Me.CodPst_psf
	        objPlanoSaudeFaixasInfo.CodPlano_psf = Me.CodPlano_psf
	        objPlanoSaudeFaixasInfo.UsrAlt_psf = Me.UsrAlt_psf
	    End If

        Return objPlanoSaudeFaixasInfo
    End Function

    ''' <summary>
    ''' Wraps one JoinParameter taken from JoinsProxy. Its column properties cache conditions the
    ''' same way WhereClause caches parameters.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class JoinClause 

        Public Sub New(ByVal JParameter as JoinParameter)
            _joinparameter = JParameter
        End Sub
		
        ''' <summary>
        ''' Passes a column of the joined table to the JoinParameter's result column list.
        ''' </summary>
        public Sub AddResultColumn(ByVal ColumnName as String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        
        public sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
		
		''' <summary>
		''' Clears the JoinParameter's conditions and the cached fields together, so a later
		''' property read creates a new condition instead of returning one that was removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
		    _joinparameter.JoinConditions.Clear()
		    _Num_psf_J = Nothing
		    _FaixaInicio_psf_J = Nothing
		    _FaixaTermino_psf_J = Nothing
		    _ValorFaixa_psf_J = Nothing
		    _DataAlt_psf_J = Nothing
		    _CodPst_psf_J = Nothing
		    _CodPlano_psf_J = Nothing
		    _UsrAlt_psf_J = Nothing
		End Sub

        public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
        	Dim sColumnAlias as string
			
        	If FromJoinClause Is Nothing Then
        		sColumnAlias = ColumnParameter.Name.Replace( "@", "" )
        	else
        		sColumnAlias = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace( "@", "" ) + "]"
        	End If
            
            Dim JCondition As JoinCondition
            ' If a condition with that key already exists, it is returned unchanged, and the
            ' Operand argument is ignored.
            If _joinparameter.JoinConditions.ContainsKey( sColumnAlias ) Then
                JCondition = _joinparameter.JoinConditions(sColumnAlias)
            else	
            JCondition = New JoinCondition(sColumnAlias, ColumnParameter, "", Operand, False, Nothing, Nothing)
            _joinparameter.AddJoinCondition(JCondition)
            End If
		    
		    Return JCondition
		End Function	
			
        	
    

		''' <summary>
		''' Cached per JoinClause instance. JoinsProxy builds a new JoinClause on every indexer
		''' read, so this cache lasts only as long as the caller keeps that instance.
		''' </summary>
		Public ReadOnly Property Num_psf() As JoinCondition
			Get
				If _Num_psf_J Is Nothing Then
					_Num_psf_J = TearOff.Num_psf
				End If
				Return _Num_psf_J
			End Get
		End Property

		Public ReadOnly Property FaixaInicio_psf() As JoinCondition
			Get
				If _FaixaInicio_psf_J Is Nothing Then
					_FaixaInicio_psf_J = TearOff.FaixaInicio_psf
				End If
				Return _FaixaInicio_psf_J
			End Get
		End Property

		Public ReadOnly Property FaixaTermino_psf() As JoinCondition
			Get
				If _FaixaTermino_psf_J Is Nothing Then
					_FaixaTermino_psf_J = TearOff.FaixaTermino_psf
				End If
				Return _FaixaTermino_psf_J
			End Get
		End Property

		Public ReadOnly Property ValorFaixa_psf() As JoinCondition
			Get
				If _ValorFaixa_psf_J Is Nothing Then
					_ValorFaixa_psf_J = TearOff.ValorFaixa_psf
				End If
				Return _ValorFaixa_psf_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_psf() As JoinCondition
			Get
				If _DataAlt_psf_J Is Nothing Then
					_DataAlt_psf_J = TearOff.DataAlt_psf
				End If
				Return _DataAlt_psf_J
			End Get
		End Property

		Public ReadOnly Property CodPst_psf() As JoinCondition
			Get
				If _CodPst_psf_J Is Nothing Then
					_CodPst_psf_J = TearOff.CodPst_psf
				End If
				Return _CodPst_psf_J
			End Get
		End Property

		Public ReadOnly Property CodPlano_psf() As JoinCondition
			Get
				If _CodPlano_psf_J Is Nothing Then
					_CodPlano_psf_J = TearOff.CodPlano_psf
				End If
				Return _CodPlano_psf_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_psf() As JoinCondition
			Get
				If _UsrAlt_psf_J Is Nothing Then
					_UsrAlt_psf_J = TearOff.UsrAlt_psf
				End If
				Return _UsrAlt_psf_J
			End Get
		End Property


		''' <summary>
		''' Built over the same JoinParameter as this clause, on first use.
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
		''' Unlike the where tear-off, each property first looks the column up in JoinConditions and
		''' reuses an existing condition. A JoinParameter therefore holds at most one condition per
		''' bare column name.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_psf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey( "Num_psf" ) Then
						where = Me._clause.JoinConditions("Num_psf")
					else    
                        ' A new condition uses the Equal operand and names the PlanoSaudeFaixas
                        ' table as its source.
                        where = New JoinCondition(ColumnNames.Num_psf, Parameters.Num_psf, "", WhereParameter.Operand.Equal, false, Nothing, "PlanoSaudeFaixas")
					    Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property FaixaInicio_psf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey( "FaixaInicio_psf" ) Then
						where = Me._clause.JoinConditions("FaixaInicio_psf")
					else    
                        where = New JoinCondition(ColumnNames.FaixaInicio_psf, Parameters.FaixaInicio_psf, "", WhereParameter.Operand.Equal, false, Nothing, "PlanoSaudeFaixas")
					    Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property FaixaTermino_psf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey( "FaixaTermino_psf" ) Then
						where = Me._clause.JoinConditions("FaixaTermino_psf")
					else    
                        where = New JoinCondition(ColumnNames.FaixaTermino_psf, Parameters.FaixaTermino_psf, "", WhereParameter.Operand.Equal, false, Nothing, "PlanoSaudeFaixas")
					    Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorFaixa_psf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey( "ValorFaixa_psf" ) Then
						where = Me._clause.JoinConditions("ValorFaixa_psf")
					else    
                        where = New JoinCondition(ColumnNames.ValorFaixa_psf, Parameters.ValorFaixa_psf, "", WhereParameter.Operand.Equal, false, Nothing, "PlanoSaudeFaixas")
					    Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_psf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey( "DataAlt_psf" ) Then
						where = Me._clause.JoinConditions("DataAlt_psf")
					else    
                        where = New JoinCondition(ColumnNames.DataAlt_psf, Parameters.DataAlt_psf, "", WhereParameter.Operand.Equal, false, Nothing, "PlanoSaudeFaixas")
					    Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPst_psf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey( "CodPst_psf" ) Then
						where = Me._clause.JoinConditions("CodPst_psf")
					else    
                        where = New JoinCondition(ColumnNames.CodPst_psf, Parameters.CodPst_psf, "", WhereParameter.Operand.Equal, false, Nothing, "PlanoSaudeFaixas")
					    Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPlano_psf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey( "CodPlano_psf" ) Then
						where = Me._clause.JoinConditions("CodPlano_psf")
					else    
                        where = New JoinCondition(ColumnNames.CodPlano_psf, Parameters.CodPlano_psf, "", WhereParameter.Operand.Equal, false, Nothing, "PlanoSaudeFaixas")
					    Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_psf() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey( "UsrAlt_psf" ) Then
						where = Me._clause.JoinConditions("UsrAlt_psf")
					else    
                        where = New JoinCondition(ColumnNames.UsrAlt_psf, Parameters.UsrAlt_psf, "", WhereParameter.Operand.Equal, false, Nothing, "PlanoSaudeFaixas")
					    Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause as JoinParameter
		End Class
		
		''' <summary>
		''' Shared by AddJoinCondition, ClearJoinConditions and the tear-off, so all of them read
		''' and change the same condition list.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _Num_psf_J As JoinCondition = Nothing
		Private _FaixaInicio_psf_J As JoinCondition = Nothing
		Private _FaixaTermino_psf_J As JoinCondition = Nothing
		Private _ValorFaixa_psf_J As JoinCondition = Nothing
		Private _DataAlt_psf_J As JoinCondition = Nothing
		Private _CodPst_psf_J As JoinCondition = Nothing
		Private _CodPlano_psf_J As JoinCondition = Nothing
		Private _UsrAlt_psf_J As JoinCondition = Nothing
		
		Private _tearOff As TearOffJoinParameter
    End Class
       		
    ''' <summary>
    ''' Uses the base join list, replacing its indexer so that it returns this table's JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>     
    Public class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter 

        ''' <summary>
        ''' Returns a new JoinClause over the stored JoinParameter on each call, or Nothing when the
        ''' alias is not present.
        ''' </summary>
        Default Public Shadows readonly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim jc As JoinClause
                If MyBase.Contains( JoinedAlias ) Then
                    jc = New JoinClause( MyBase.Item(JoinedAlias) )
                else
                    jc = Nothing
                end if
                Return jc
            End Get
        End Property
		
	End Class
    
End Class
