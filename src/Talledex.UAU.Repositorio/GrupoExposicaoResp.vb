' Data access for rows with two integer key columns (CodPes_gExpResp, NumGExp_gExpResp), a short
' user string and a change date, built on SqlClientEntity and ADO commands. Callers load rows with
' LoadAll or LoadByPrimaryKey, read or set the current row through the typed and string
' properties, and move the cursor with Item. Info objects come in through AddNew, Insert, Alter
' and Delete, which validate first, and go out through GetInfoData. The nested Where, Aggregate
' and Join classes add conditions to the entity's Query and cache one condition per column until
' they are reset.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' MustInherit, so callers work through a derived type such as the GrupoExposicaoResp that the
''' Delete overload creates. Column access, command building and validation for this one table are
''' all defined here.
''' </summary>
Public MustInherit Class _GrupoExposicaoResp
	Inherits SqlClientEntity
 
		''' <summary>
		''' The table name stored here is read by LoadAll, LoadByPrimaryKey, the insert and delete
		''' commands, and every where parameter that the TearOff classes register.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "GrupoExposicaoResp"			
		End Sub
		
		Public Overrides Sub AddNew()
			MyBase.AddNew()
		End Sub
							
		''' <summary>
		''' Returns whatever LoadFromSql reports. The query has no filter and passes no parameters,
		''' so it loads the whole table.
		''' </summary>
		Public Function LoadAll() As Boolean
		
			Dim params As ListDictionary = Nothing			
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, params, CommandTypeEnum.adCmdText)			
			
		End Function

		''' <summary>
		''' The two keys are added in the same order as GetPrimaryKeyFields and GetDeleteCommand
		''' list them: CodPes first, then NumGExp.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(CodPes_gExpResp As Integer, NumGExp_gExpResp As Integer) As Boolean
		
			Dim parameters As ListDictionary = New ListDictionary()
			Dim whereClause As String = ""
			 
			' The dictionary pairs each Parameter object with its value. The same dictionary
			' builds the declaration text and is then handed to LoadFromSql.
			parameters.Add(_GrupoExposicaoResp.Parameters.CodPes_gExpResp,	CodPes_gExpResp)
			parameters.Add(_GrupoExposicaoResp.Parameters.NumGExp_gExpResp,	NumGExp_gExpResp)
			
			
			' The declaration text built from the parameters goes before the SELECT, and the
			' primary-key where text is added after it. The result is one batch: declarations,
			' then the query.
			Dim dml as string = UAUADODBUtil.CriaDeclaracaoParametros(parameters)			
			dml += "SELECT * FROM [" & Me.QuerySource & "] WHERE " 
			whereClause = Me.GetWherePrimaryKey()			
			dml += whereClause			
			
			Return Me.LoadFromSql(dml, parameters, CommandTypeEnum.adCmdText)
								
		End Function
		
		

        ''' <summary>
        ''' The COM-visible column name object is created on first request and reused after that.
        ''' .NET callers can use the ColumnNames constants instead.
        ''' </summary>
        Private objColumnNamesCOM As GrupoExposicaoRespColumnNames
        Public Function ColumnNamesCOM() As GrupoExposicaoRespColumnNames
            If objColumnNamesCOM Is Nothing Then
                objColumnNamesCOM = New GrupoExposicaoRespColumnNames
            End If
            Return objColumnNamesCOM
        End Function
			
	''' <summary>
	''' Each typed property reads and writes through GetField, which receives both the MyFields slot
	''' for the column and the column name. The name passed here must match the ColumnNames
	''' constant.
	''' </summary>
	Public Overridable Property NumGExp_gExpResp As Integer
 		Get
 			Return Me.GetInteger(Me.GetField( _
  				fields.NumGExp_gExpResp, _
  				"NumGExp_gExpResp"))
  		End Get
  		Set(ByVal Value As Integer) 
  			Me.SetInteger( _
  				Me.GetField( _
  					fields.NumGExp_gExpResp, _
  					"NumGExp_gExpResp"), _
  				Value)
 		End Set
  	End Property
  	
	Public Overridable Property CodPes_gExpResp As Integer
 		Get
 			Return Me.GetInteger(Me.GetField( _
  				fields.CodPes_gExpResp, _
  				"CodPes_gExpResp"))
  		End Get
  		Set(ByVal Value As Integer) 
  			Me.SetInteger( _
  				Me.GetField( _
  					fields.CodPes_gExpResp, _
  					"CodPes_gExpResp"), _
  				Value)
 		End Set
  	End Property
  	
	Public Overridable Property UsrAlt_gExpResp As String
 		Get
 			Return Me.GetString(Me.GetField( _
  				fields.UsrAlt_gExpResp, _
  				"UsrAlt_gExpResp"))
  		End Get
  		Set(ByVal Value As String) 
  			Me.SetString( _
  				Me.GetField( _
  					fields.UsrAlt_gExpResp, _
  					"UsrAlt_gExpResp"), _
  				Value)
 		End Set
  	End Property
  	
	Public Overridable Property DataAlt_gExpResp As DateTime
 		Get
 			Return Me.GetDateTime(Me.GetField( _
  				fields.DataAlt_gExpResp, _
  				"DataAlt_gExpResp"))
  		End Get
  		Set(ByVal Value As DateTime) 
  			Me.SetDateTime( _
  				Me.GetField( _
  					fields.DataAlt_gExpResp, _
  					"DataAlt_gExpResp"), _
  				Value)
 		End Set
  	End Property
  	
		
	''' <summary>
	''' The s_ properties let a column be handled as text: an empty string means null in both
	''' directions. Setting s_NumGExp_gExpResp to "" nulls the column, and reading it back returns
	''' "". Setting "42" converts through SetIntegerAsString and then goes through the typed setter.
	''' </summary>
	Public Overridable Property s_NumGExp_gExpResp As String
 		Get
 			If Me.IsColumnNull("NumGExp_gExpResp") Then
 				Return String.Empty
 			Else
 				Return Me.GetIntegerAsString( _
 					Me.GetField( _
 					fields.NumGExp_gExpResp, _
 					"NumGExp_gExpResp"))
			End If
		End Get
 		Set(ByVal value As String)
 			' Only an exact empty string nulls the column. Any other value, including spaces, is
 			' passed on for conversion.
 			If String.Empty = value Then
 				Me.SetColumnNull("NumGExp_gExpResp")
			Else
 				Me.NumGExp_gExpResp = Me.SetIntegerAsString(value)
			End If
  		End Set
  	End Property
	
		
	Public Overridable Property s_CodPes_gExpResp As String
 		Get
 			If Me.IsColumnNull("CodPes_gExpResp") Then
 				Return String.Empty
 			Else
 				Return Me.GetIntegerAsString( _
 					Me.GetField( _
 					fields.CodPes_gExpResp, _
 					"CodPes_gExpResp"))
			End If
		End Get
 		Set(ByVal value As String)
 			If String.Empty = value Then
 				Me.SetColumnNull("CodPes_gExpResp")
			Else
 				Me.CodPes_gExpResp = Me.SetIntegerAsString(value)
			End If
  		End Set
  	End Property
	
		
	Public Overridable Property s_UsrAlt_gExpResp As String
 		Get
 			If Me.IsColumnNull("UsrAlt_gExpResp") Then
 				Return String.Empty
 			Else
 				Return Me.GetStringAsString( _
 					Me.GetField( _
 					fields.UsrAlt_gExpResp, _
 					"UsrAlt_gExpResp"))
			End If
		End Get
 		Set(ByVal value As String)
 			If String.Empty = value Then
 				Me.SetColumnNull("UsrAlt_gExpResp")
			Else
 				Me.UsrAlt_gExpResp = Me.SetStringAsString(value)
			End If
  		End Set
  	End Property
	
		
	Public Overridable Property s_DataAlt_gExpResp As String
 		Get
 			If Me.IsColumnNull("DataAlt_gExpResp") Then
 				Return String.Empty
 			Else
 				Return Me.GetDateTimeAsString( _
 					Me.GetField( _
 					fields.DataAlt_gExpResp, _
 					"DataAlt_gExpResp"))
			End If
		End Get
 		Set(ByVal value As String)
 			If String.Empty = value Then
 				Me.SetColumnNull("DataAlt_gExpResp")
			Else
 				Me.DataAlt_gExpResp = Me.SetDateTimeAsString(value)
			End If
  		End Set
  	End Property
	

	''' <summary>
	''' Created on first use and kept for the life of the entity. Its cached where parameters
	''' therefore persist until WhereClauseReset is called.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
 	Public ReadOnly Property Where() As WhereClause
 		Get
 			If _whereClause Is Nothing Then
 				_whereClause = New WhereClause(Me) 
  			End If
  	
  			Return _whereClause
 		End Get
  	End Property	
  	
  	''' <summary>
  	''' Created lazily in the same way as Where. Aggregate parameters stay registered on the Query
  	''' until AggregateClauseReset clears them.
  	''' </summary>
  	Private _aggregateClause As AggregateClause = Nothing
 	Public ReadOnly Property Aggregate() As AggregateClause
 		Get
 			If _aggregateClause Is Nothing Then
 				_aggregateClause = New AggregateClause(Me) 
  			End If
  	
  			Return _aggregateClause
 		End Get
  	End Property
		
  	
	''' <summary>
	''' Column names come from the parameter names with "@" removed, in the order CreateParameters
	''' appends them. Each column gets a "?" placeholder, and the last character of each builder
	''' (the trailing comma) is cut off. The result is INSERT INTO [GrupoExposicaoResp]
	''' ([NumGExp_gExpResp],[CodPes_gExpResp],[UsrAlt_gExpResp],[DataAlt_gExpResp]) VALUES
	''' (?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
		Dim cmd As Command = New CommandClass()
		Dim sCampos As Text.StringBuilder = New Text.StringBuilder
		Dim sValores As Text.StringBuilder = New Text.StringBuilder
		 
		cmd.CommandType = CommandTypeEnum.adCmdText
		 
		Me.CreateParameters(cmd)
			 
		Dim p As Parameter
		' The placeholders are positional, so column order and parameter order come from the same
		' loop. Changing the append order in CreateParameters reorders both together.
		For Each p In cmd.Parameters
		
			sCampos.Append("[")
		 	sCampos.Append(p.Name.Replace("@", ""))
		 	sCampos.Append("],")
		 	sValores.Append("?,")
		 
		Next
		 
		' Length - 1 relies on at least one parameter having been appended. CreateParameters
		' appends four.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
			Me.QuerySource, _
			sCampos.ToString(0, sCampos.Length - 1), _
			sValores.ToString(0, sValores.Length - 1))
		 
		Return cmd
				
	End Function
  

	''' <summary>
	''' All four column parameters are appended first, then the base GetSQLUpdate builds the
	''' statement text from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
	
		Dim cmd As Command = New CommandClass()
		 
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		Me.CreateParameters(cmd)
		
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
				
		Return cmd
				
	End Function
  
	''' <summary>
	''' Only the two key parameters are appended, in the same order as GetPrimaryKeyFields.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim sWherePrimaryKey As System.Text.StringBuilder = New Text.StringBuilder 
		Dim cmd As Command = New CommandClass()
		 
		cmd.CommandType = CommandTypeEnum.adCmdText
		 
		cmd.Parameters.Append(_GrupoExposicaoResp.Parameters.CodPes_gExpResp)
		cmd.Parameters.Append(_GrupoExposicaoResp.Parameters.NumGExp_gExpResp)

		' Sets CommandText to the parameter declarations; the DELETE is added after them, the same
		' layout LoadByPrimaryKey uses for its SELECT.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		cmd.CommandText += ("DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey())
		
		Return cmd

	End Function
  
	''' <summary>
	''' Shared by the insert and update commands. This order fixes the column order of the INSERT.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_GrupoExposicaoResp.Parameters.NumGExp_gExpResp)
        cmd.Parameters.Append(_GrupoExposicaoResp.Parameters.CodPes_gExpResp)
        cmd.Parameters.Append(_GrupoExposicaoResp.Parameters.UsrAlt_gExpResp)
        cmd.Parameters.Append(_GrupoExposicaoResp.Parameters.DataAlt_gExpResp)
    End Sub

    ''' <summary>
    ''' Key columns in this order: CodPes_gExpResp, then NumGExp_gExpResp.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
    	Return New String() {_GrupoExposicaoResp.ColumnNames.CodPes_gExpResp, _GrupoExposicaoResp.ColumnNames.NumGExp_gExpResp}
	End Function  
	
	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. With 5 rows
	''' and Index 2, it makes two MoveNext calls and lands on the third row. With no rows, Index 0
	''' takes the first branch, and that loop (0 To -2) does not run.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		
		Dim iIndex As Integer
		
		' An Index of RowCount or more makes RowCount - 1 moves from the first row, which
		' reaches the last row. With 3 rows and Index 5, it makes two MoveNext calls.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For iIndex = 0 To Me.RowCount - 2
				Me.MoveNext()		
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			' For 0 < Index < RowCount, makes exactly Index moves.
			Me.Rewind()
			For iIndex = 0 To Index - 1
				Me.MoveNext()		
			Next
		End If
		
		
	End Sub


	
	''' <summary>
	''' On first access the proxy is created and handed to Query.SetJoins once. Later accesses
	''' return that same registered proxy.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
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
    ''' The exception from ValidaDadosNotNull is rethrown with Throw alone, which keeps the original
    ''' stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objGrupoExposicaoRespInfo As GrupoExposicaoRespInfo)
        Try
            Me.ValidaDadosNotNull(objGrupoExposicaoRespInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal CodPes_gExpResp As Integer, ByVal NumGExp_gExpResp As Integer)

    End Sub

    ''' <summary>
    ''' Collects the name of each missing field with a trailing comma and throws once at the end. If
    ''' both are missing, the message list is "UsrAlt_gExpResp,DataAlt_gExpResp,". An empty UsrAlt
    ''' string is not Nothing, so it passes this check.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objGrupoExposicaoRespInfo As GrupoExposicaoRespInfo)
        Dim ValoresInvalidos As String = ""
        Try

            If objGrupoExposicaoRespInfo.UsrAlt_gExpResp Is Nothing Then
                ValoresInvalidos += ("UsrAlt_gExpResp,")
            End If

            ' The date counts as unset when it equals the midnight value CDate builds from this
            ' time-only literal.
            If objGrupoExposicaoRespInfo.DataAlt_gExpResp = CDate("#12:00:00 AM#") Then
                ValoresInvalidos += ("DataAlt_gExpResp,")
            End If

            If ValoresInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", ValoresInvalidos)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then writes the info values either into an existing row or into a new one. With
    ''' rows loaded, FindByPrimaryKey searches for the key. Only when the view ends at EOF is a new
    ''' row added; otherwise the values are written to the row the view stays on. With no rows, a
    ''' new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objGrupoExposicaoRespInfo As GrupoExposicaoRespInfo)
        Try
            Me.ValidaDados(objGrupoExposicaoRespInfo)
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objGrupoExposicaoRespInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' All four columns are copied, key columns included, so the target row ends up holding
            ' the info's key.
            Me.NumGExp_gExpResp = objGrupoExposicaoRespInfo.NumGExp_gExpResp()
            Me.CodPes_gExpResp = objGrupoExposicaoRespInfo.CodPes_gExpResp()
            Me.UsrAlt_gExpResp = objGrupoExposicaoRespInfo.UsrAlt_gExpResp()
            Me.DataAlt_gExpResp = objGrupoExposicaoRespInfo.DataAlt_gExpResp()

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert. A missing UsrAlt or DataAlt stops the call with
    ''' ExceptionValoresInvalidos.
    ''' </summary>
    Public Sub Insert(ByVal objGrupoExposicaoRespInfo As GrupoExposicaoRespInfo)
        Try
            Me.ValidaDados(objGrupoExposicaoRespInfo)
            MyBase.Insert(objGrupoExposicaoRespInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert, then the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objGrupoExposicaoRespInfo As GrupoExposicaoRespInfo)
        Try
            Me.ValidaDados(objGrupoExposicaoRespInfo)
            MyBase.Alter(objGrupoExposicaoRespInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info holding only the two keys and passes it to the other Delete overload. The
    ''' non-key fields stay at their defaults, which is enough because that overload uses only the
    ''' keys.
    ''' </summary>
    Public Overloads Sub Delete(ByVal CodPes_gExpResp As Integer, ByVal NumGExp_gExpResp As Integer)
        Try
            Me.ValidaDELETE(CodPes_gExpResp, NumGExp_gExpResp)
            Dim objGrupoExposicaoRespInfo As GrupoExposicaoRespInfo = New GrupoExposicaoRespInfo()
            objGrupoExposicaoRespInfo.CodPes_gExpResp = CodPes_gExpResp
            objGrupoExposicaoRespInfo.NumGExp_gExpResp = NumGExp_gExpResp
            Me.Delete(objGrupoExposicaoRespInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the matching row from the rows already loaded,
    ''' so the loaded set agrees with the delete.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objGrupoExposicaoRespInfo As GrupoExposicaoRespInfo)
        Dim objTemp As GrupoExposicaoResp = New GrupoExposicaoResp
        Try
            Me.ValidaDELETE(objGrupoExposicaoRespInfo.CodPes_gExpResp, objGrupoExposicaoRespInfo.NumGExp_gExpResp)
            MyBase.Delete(objGrupoExposicaoRespInfo)
            ' The position and filter are saved before the search moves the view and restored
            ' afterwards, so the caller's cursor and filter survive the in-memory removal.
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()
                Dim objRef As GrupoExposicaoRespInfo = New GrupoExposicaoRespInfo
                objRef.CodPes_gExpResp = objGrupoExposicaoRespInfo.CodPes_gExpResp()
                objRef.NumGExp_gExpResp = objGrupoExposicaoRespInfo.NumGExp_gExpResp()
                Me.FindByPrimaryKey(objRef)
                ' If no loaded row has the key, nothing is removed locally. The view is still
                ' restored.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As GrupoExposicaoRespInfo
        Dim objGrupoExposicaoRespInfo As GrupoExposicaoRespInfo = New GrupoExposicaoRespInfo()
        ' Defaults are returned when the view is at EOF or BOF, which includes the empty case.
        ' Otherwise the current row's values are copied.
        If (Not Me.DefaultView.EOF()) AndAlso (Not Me.DefaultView.BOF()) Then
            objGrupoExposicaoRespInfo.NumGExp_gExpResp = Me.NumGExp_gExpResp
            objGrupoExposicaoRespInfo.CodPes_gExpResp = Me.CodPes_gExpResp
            objGrupoExposicaoRespInfo.UsrAlt_gExpResp = Me.UsrAlt_gExpResp
            objGrupoExposicaoRespInfo.DataAlt_gExpResp = Me.DataAlt_gExpResp
        End If

        Return objGrupoExposicaoRespInfo
    End Function


#Region "Parameters"
	''' <summary>
	''' Each Get calls CriaADODBAParameter again rather than returning a stored Parameter. The name,
	''' SQL type and size here are what the commands, LoadByPrimaryKey and the TearOff classes use.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class Parameters 
		
		Public Shared ReadOnly Property NumGExp_gExpResp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumGExp_gExpResp", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodPes_gExpResp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_gExpResp", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrAlt_gExpResp As Parameter
			Get
				' VarChar with size 8. Integer and DateTime parameters pass size 0.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_gExpResp", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataAlt_gExpResp As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_gExpResp", SqlDbType.DateTime, 0)
			End Get
		End Property
		
	End Class
	
	''' <summary>
	''' Instance-property form of the column names, for COM callers, reached through ColumnNamesCOM.
	''' Its strings must stay equal to the ColumnNames constants.
	''' </summary>
	<ComClassAttribute()> _
	Public class GrupoExposicaoRespColumnNames 

		Public ReadOnly Property NumGExp_gExpResp As String
			Get
				Return "NumGExp_gExpResp"
			End Get
		End Property
		
		Public ReadOnly Property CodPes_gExpResp As String
			Get
				Return "CodPes_gExpResp"
			End Get
		End Property
		
		Public ReadOnly Property UsrAlt_gExpResp As String
			Get
				Return "UsrAlt_gExpResp"
			End Get
		End Property
		
		Public ReadOnly Property DataAlt_gExpResp As String
			Get
				Return "DataAlt_gExpResp"
			End Get
		End Property
		
	End Class
	
	''' <summary>
	''' Compile-time constants hidden from COM. They feed GetPrimaryKeyFields, the where and
	''' aggregate parameters, and the join condition keys.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class ColumnNames
	
		Public Const NumGExp_gExpResp As String = "NumGExp_gExpResp"
		Public Const CodPes_gExpResp As String = "CodPes_gExpResp"
		Public Const UsrAlt_gExpResp As String = "UsrAlt_gExpResp"
		Public Const DataAlt_gExpResp As String = "DataAlt_gExpResp"
		
	
	End Class

#End Region	

#Region "Properties Structure"
	''' <summary>
	''' Holds one Field slot per column, passed to GetField by the typed properties. The slots start
	''' empty and only GetField is given them.
	''' </summary>
	Private Class MyFields
	
		Private _NumGExp_gExpResp As Field
  		Public Property NumGExp_gExpResp As Field
  			Get
  				Return _NumGExp_gExpResp
  			End Get
  			Set(value As Field)
  				_NumGExp_gExpResp = value
  			End Set
  		End Property
		
		Private _CodPes_gExpResp As Field
  		Public Property CodPes_gExpResp As Field
  			Get
  				Return _CodPes_gExpResp
  			End Get
  			Set(value As Field)
  				_CodPes_gExpResp = value
  			End Set
  		End Property
		
		Private _UsrAlt_gExpResp As Field
  		Public Property UsrAlt_gExpResp As Field
  			Get
  				Return _UsrAlt_gExpResp
  			End Get
  			Set(value As Field)
  				_UsrAlt_gExpResp = value
  			End Set
  		End Property
		
		Private _DataAlt_gExpResp As Field
  		Public Property DataAlt_gExpResp As Field
  			Get
  				Return _DataAlt_gExpResp
  			End Get
  			Set(value As Field)
  				_DataAlt_gExpResp = value
  			End Set
  		End Property
		
	End Class	
	''' <summary>
	''' One MyFields instance per entity, so field slots are not shared between entities.
	''' </summary>
	Private fields As MyFields = New MyFields()
#End Region	

#Region "WhereClause"
''' <summary>
''' Builds filter conditions by registering WhereParameter objects on the entity's Query under the
''' entity's QuerySource.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public class WhereClause

	Public Sub New(ByVal entity As BusinessEntity)
  		Me._entity = entity
  	End Sub
  		
	''' <summary>
	''' Each TearOff property registers a new WhereParameter on every read. Reading
	''' TearOff.NumGExp_gExpResp twice therefore adds two conditions on the same column, while the
	''' cached properties below add one.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If
		
			Return _tearOff
		End Get			
	End Property

	<System.Runtime.InteropServices.ComVisible(False)> _  	
	Public class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	
	
		''' <summary>
		''' The Parameter supplies the SQL type used when the condition's value is bound.
		''' </summary>
		Public ReadOnly Property NumGExp_gExpResp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumGExp_gExpResp, Parameters.NumGExp_gExpResp)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property CodPes_gExpResp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_gExpResp, Parameters.CodPes_gExpResp)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property UsrAlt_gExpResp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_gExpResp, Parameters.UsrAlt_gExpResp)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property DataAlt_gExpResp() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_gExpResp, Parameters.DataAlt_gExpResp)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property
		
		
		Private _clause as WhereClause
	End Class
	
	''' <summary>
	''' Registers the column's condition on first read and returns that same object afterwards,
	''' until WhereClauseReset clears the cache.
	''' </summary>
	Public ReadOnly Property NumGExp_gExpResp() As WhereParameter 
		Get
			If _NumGExp_gExpResp_W Is Nothing Then
				_NumGExp_gExpResp_W = TearOff.NumGExp_gExpResp
			End If
			Return _NumGExp_gExpResp_W
		End Get
	End Property
	
	Public ReadOnly Property CodPes_gExpResp() As WhereParameter 
		Get
			If _CodPes_gExpResp_W Is Nothing Then
				_CodPes_gExpResp_W = TearOff.CodPes_gExpResp
			End If
			Return _CodPes_gExpResp_W
		End Get
	End Property
	
	Public ReadOnly Property UsrAlt_gExpResp() As WhereParameter 
		Get
			If _UsrAlt_gExpResp_W Is Nothing Then
				_UsrAlt_gExpResp_W = TearOff.UsrAlt_gExpResp
			End If
			Return _UsrAlt_gExpResp_W
		End Get
	End Property
	
	Public ReadOnly Property DataAlt_gExpResp() As WhereParameter 
		Get
			If _DataAlt_gExpResp_W Is Nothing Then
				_DataAlt_gExpResp_W = TearOff.DataAlt_gExpResp
			End If
			Return _DataAlt_gExpResp_W
		End Get
	End Property
	
	Private _NumGExp_gExpResp_W As WhereParameter = Nothing 
	Private _CodPes_gExpResp_W As WhereParameter = Nothing 
	Private _UsrAlt_gExpResp_W As WhereParameter = Nothing 
	Private _DataAlt_gExpResp_W As WhereParameter = Nothing 

	''' <summary>
	''' Clearing the cached fields alone would leave the old conditions on the Query, and flushing
	''' alone would leave stale cached objects. Both are done so the next read registers a fresh
	''' condition.
	''' </summary>
	Public Sub WhereClauseReset()
	
		_NumGExp_gExpResp_W = Nothing
		_CodPes_gExpResp_W = Nothing
		_UsrAlt_gExpResp_W = Nothing
		_DataAlt_gExpResp_W = Nothing
			Me._entity.Query.FlushWhereParameters()
			
	End Sub
	
	Private _entity As BusinessEntity
	Private _tearOff As TearOffWhereParameter
End Class	
#End Region	

#Region "Aggregate Clause"
''' <summary>
''' Mirrors WhereClause for aggregates. Parameters are added with AddAggregateParameter, which is
''' not given the QuerySource.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public class AggregateClause

	Public Sub New(ByVal entity As BusinessEntity)
  		Me._entity = entity
  	End Sub
  	
	''' <summary>
	''' As with WhereClause, TearOff reads add a new aggregate parameter each time, while the cached
	''' properties add one per column.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			if _tearOff Is Nothing then
				_tearOff = new TearOffAggregateParameter(Me)
			end if
		
			Return _tearOff
		End Get			
	End Property

	<System.Runtime.InteropServices.ComVisible(False)> _  	
	Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
	
		Public ReadOnly Property NumGExp_gExpResp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumGExp_gExpResp, Parameters.NumGExp_gExpResp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property CodPes_gExpResp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_gExpResp, Parameters.CodPes_gExpResp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property UsrAlt_gExpResp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_gExpResp, Parameters.UsrAlt_gExpResp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property DataAlt_gExpResp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_gExpResp, Parameters.DataAlt_gExpResp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property
		
		
		Private _clause as AggregateClause
	End Class
	
		
	''' <summary>
	''' Caches the first aggregate parameter per column until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property NumGExp_gExpResp() As AggregateParameter 
		Get
			If _NumGExp_gExpResp_W Is Nothing Then
				_NumGExp_gExpResp_W = TearOff.NumGExp_gExpResp
			End If
			Return _NumGExp_gExpResp_W
		End Get
	End Property
	
	Public ReadOnly Property CodPes_gExpResp() As AggregateParameter 
		Get
			If _CodPes_gExpResp_W Is Nothing Then
				_CodPes_gExpResp_W = TearOff.CodPes_gExpResp
			End If
			Return _CodPes_gExpResp_W
		End Get
	End Property
	
	Public ReadOnly Property UsrAlt_gExpResp() As AggregateParameter 
		Get
			If _UsrAlt_gExpResp_W Is Nothing Then
				_UsrAlt_gExpResp_W = TearOff.UsrAlt_gExpResp
			End If
			Return _UsrAlt_gExpResp_W
		End Get
	End Property
	
	Public ReadOnly Property DataAlt_gExpResp() As AggregateParameter 
		Get
			If _DataAlt_gExpResp_W Is Nothing Then
				_DataAlt_gExpResp_W = TearOff.DataAlt_gExpResp
			End If
			Return _DataAlt_gExpResp_W
		End Get
	End Property
	
	Private _NumGExp_gExpResp_W As AggregateParameter = Nothing
	Private _CodPes_gExpResp_W As AggregateParameter = Nothing
	Private _UsrAlt_gExpResp_W As AggregateParameter = Nothing
	Private _DataAlt_gExpResp_W As AggregateParameter = Nothing

	''' <summary>
	''' Clears the cache and flushes the Query's aggregate parameters together, for the same reason
	''' as WhereClauseReset.
	''' </summary>
	Public Sub AggregateClauseReset()
	
		_NumGExp_gExpResp_W = Nothing
		_CodPes_gExpResp_W = Nothing
		_UsrAlt_gExpResp_W = Nothing
		_DataAlt_gExpResp_W = Nothing		
			Me._entity.Query.FlushAggregateParameters()
		
	End Sub
	
	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter
End Class	
#End Region	

''' <summary>
''' Wraps one JoinParameter, adding result columns and join conditions to it. Conditions live in the
''' JoinParameter's JoinConditions dictionary, keyed by column text.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _  	
Public class JoinClause

	Public Sub New(ByVal JParameter As JoinParameter)
  		Me._joinparameter = JParameter
  	End Sub
  	
	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffJoinParameter(Me._joinparameter)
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
    ''' Empties the dictionary and the cached condition fields together, so later reads create new
    ''' conditions instead of returning removed ones.
    ''' </summary>
    Protected Sub ClearJoinConditions()
    	Me._joinparameter.JoinConditions.Clear
    	Me._NumGExp_gExpResp_J = Nothing
    	Me._CodPes_gExpResp_J = Nothing
    	Me._UsrAlt_gExpResp_J = Nothing
    	Me._DataAlt_gExpResp_J = Nothing
	End Sub

    ''' <summary>
    ''' Returns the existing condition for the column key if there is one; otherwise it creates one
    ''' with the given Operand and adds it. On reuse, the Operand of the later call is ignored.
    ''' Without FromJoinClause the key is the bare column, so AddJoinCondition(Nothing,
    ''' Parameters.CodPes_gExpResp) and TearOff.CodPes_gExpResp share the key "CodPes_gExpResp".
    ''' </summary>
    Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
    
    	Dim whereColumn As String
    	Dim joincondition As JoinCondition

		' With a FromJoinClause whose alias is G and parameter @CodPes_gExpResp, the key becomes
		' "[G].[CodPes_gExpResp]", qualifying the column by the other join's alias.
		if FromJoinClause Is Nothing Then
			whereColumn = ColumnParameter.Name.Replace("@","")
		else
     		whereColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
		end if
     	' The lookup uses the finished key, so the same column under different aliases gives
     	' separate conditions.
     	If (Me._joinparameter.JoinConditions.ContainsKey(whereColumn)) Then
        	joincondition = Me._joinparameter.JoinConditions(whereColumn)
        Else
    		joincondition = New JoinCondition(whereColumn, ColumnParameter, Nothing, Operand)
        	Me._joinparameter.AddJoinCondition(joincondition)
        End If
        Return joincondition
		
   	End Function
   			
	''' <summary>
	''' Cached on first read. A new JoinClause starts with an empty cache, but the TearOff still
	''' finds the earlier condition in the shared dictionary.
	''' </summary>
	Public ReadOnly Property NumGExp_gExpResp() As JoinCondition		
		Get
			If _NumGExp_gExpResp_J Is Nothing Then
				_NumGExp_gExpResp_J = TearOff.NumGExp_gExpResp
			End If
			
			Return _NumGExp_gExpResp_J
			
		End Get		
	End Property
		
	Public ReadOnly Property CodPes_gExpResp() As JoinCondition		
		Get
			If _CodPes_gExpResp_J Is Nothing Then
				_CodPes_gExpResp_J = TearOff.CodPes_gExpResp
			End If
			
			Return _CodPes_gExpResp_J
			
		End Get		
	End Property
		
	Public ReadOnly Property UsrAlt_gExpResp() As JoinCondition		
		Get
			If _UsrAlt_gExpResp_J Is Nothing Then
				_UsrAlt_gExpResp_J = TearOff.UsrAlt_gExpResp
			End If
			
			Return _UsrAlt_gExpResp_J
			
		End Get		
	End Property
		
	Public ReadOnly Property DataAlt_gExpResp() As JoinCondition		
		Get
			If _DataAlt_gExpResp_J Is Nothing Then
				_DataAlt_gExpResp_J = TearOff.DataAlt_gExpResp
			End If
			
			Return _DataAlt_gExpResp_J
			
		End Get		
	End Property
		
	''' <summary>
	''' Unlike the where tear-off, each property first looks the column up in JoinConditions, so
	''' repeated reads return one condition per column rather than adding duplicates.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _  	
	Public class TearOffJoinParameter
	
		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub

		Public ReadOnly Property NumGExp_gExpResp() As JoinCondition		
			Get
				Dim joincondition As JoinCondition = Nothing
	  			If (Me._clause.JoinConditions.ContainsKey(ColumnNames.NumGExp_gExpResp)) Then
    	    		joincondition = Me._clause.JoinConditions(ColumnNames.NumGExp_gExpResp)
    	    	Else
    				' New conditions use the Equal operand and name GrupoExposicaoResp as their
    				' table.
    				joincondition = new JoinCondition(ColumnNames.NumGExp_gExpResp, Parameters.NumGExp_gExpResp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoResp")
      				Me._clause.AddJoinCondition(joincondition)
      			End If

      			Return joincondition
		    
			End Get		
		End Property
	
		Public ReadOnly Property CodPes_gExpResp() As JoinCondition		
			Get
				Dim joincondition As JoinCondition = Nothing
	  			If (Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPes_gExpResp)) Then
    	    		joincondition = Me._clause.JoinConditions(ColumnNames.CodPes_gExpResp)
    	    	Else
    				joincondition = new JoinCondition(ColumnNames.CodPes_gExpResp, Parameters.CodPes_gExpResp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoResp")
      				Me._clause.AddJoinCondition(joincondition)
      			End If

      			Return joincondition
		    
			End Get		
		End Property
	
		Public ReadOnly Property UsrAlt_gExpResp() As JoinCondition		
			Get
				Dim joincondition As JoinCondition = Nothing
	  			If (Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_gExpResp)) Then
    	    		joincondition = Me._clause.JoinConditions(ColumnNames.UsrAlt_gExpResp)
    	    	Else
    				joincondition = new JoinCondition(ColumnNames.UsrAlt_gExpResp, Parameters.UsrAlt_gExpResp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoResp")
      				Me._clause.AddJoinCondition(joincondition)
      			End If

      			Return joincondition
		    
			End Get		
		End Property
	
		Public ReadOnly Property DataAlt_gExpResp() As JoinCondition		
			Get
				Dim joincondition As JoinCondition = Nothing
	  			If (Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_gExpResp)) Then
    	    		joincondition = Me._clause.JoinConditions(ColumnNames.DataAlt_gExpResp)
    	    	Else
    				joincondition = new JoinCondition(ColumnNames.DataAlt_gExpResp, Parameters.DataAlt_gExpResp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "GrupoExposicaoResp")
      				Me._clause.AddJoinCondition(joincondition)
      			End If

      			Return joincondition
		    
			End Get		
		End Property
	
		Private _clause as JoinParameter		
	End Class
	
	Private _NumGExp_gExpResp_J as JoinCondition = Nothing
	Private _CodPes_gExpResp_J as JoinCondition = Nothing
	Private _UsrAlt_gExpResp_J as JoinCondition = Nothing
	Private _DataAlt_gExpResp_J as JoinCondition = Nothing
	Private _joinparameter As JoinParameter
	Private _tearOff As TearOffJoinParameter

End Class	

''' <summary>
''' Registered with the Query by the Joins property. The indexer wraps a stored JoinParameter found
''' by its alias.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _  	
Public Class JoinsProxy
    Inherits ListJoinsParameter

    ''' <summary>
    ''' Returns Nothing for an unknown alias, so callers must check before use. A known alias yields
    ''' a new JoinClause on every read, while the conditions stay in the underlying JoinParameter.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
        Get
            If MyBase.Contains(JoinedAlias) Then
                Return New JoinClause(MyBase.Item(JoinedAlias))
            Else
                Return Nothing
            End If
        End Get
    End Property
End Class	


End Class
