' Maps the ModeloNF table onto an ADO recordset-backed entity. It loads rows with generated SQL,
' exposes each column of the current row as a typed property and as a string property, and builds
' the insert, update and delete commands the base class runs. Data flows from a ModeloNFInfo
' object through ValidaDados, either into the in-memory row (AddNew) or into the base Insert,
' Alter and Delete calls, and comes back out through GetInfoData. The nested Where, Aggregate and
' Joins helpers register conditions on the entity's shared Query object, caching one per column
' until reset. Parameter order matters: CreateParameters appends Num_mnf last, and the insert text
' relies on that to bind its final placeholder to the identity output.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Must be subclassed. QuerySource, set in the constructor, is the table name in every SQL string
''' built here and the source name under which where conditions are registered.
''' </summary>
Public MustInherit Class _ModeloNF
	Inherits SqlClientEntity

		Public Sub New() 
			' Every SELECT, INSERT and DELETE below takes its table name from QuerySource, so
			' changing it retargets all of them together.
			Me.QuerySource = "ModeloNF"
		End Sub

        ''' <summary>
        ''' Only defers to the base. The overload taking a ModeloNFInfo further down adds validation
        ''' and value copying around the same base call.
        ''' </summary>
        Public Overrides Sub AddNew() 
            MyBase.AddNew
			
		End Sub

		''' <summary>
		''' Loads every row of the table. The parameter list is Nothing because the text has no
		''' placeholders, and the result is whatever LoadFromSql reports.
		''' </summary>
		Public Function LoadAll() As Boolean
	
			Dim listaParametros As ListDictionary = Nothing
			
			
			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
			
		End Function

		Public Overridable Function LoadByPrimaryKey(ByVal Num_mnf As Int32) As Boolean

			Dim listaParametros As ListDictionary = New ListDictionary()
			Dim wherepk As String = ""
			
			' The key value is bound through the same @Num_mnf parameter definition the insert and
			' delete commands use.
			listaParametros.Add(_ModeloNF.Parameters.Num_mnf, Num_mnf)
			
			' The declaration text built from the parameter list goes in front of the statement,
			' so sql starts with that prefix and the SELECT follows it.
			Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
			sql = sql & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherepk
			' wherepk is filled only here, after sql already ends in "WHERE ". The final
			' LoadFromSql call appends it, so these two steps must stay in this order.
			wherepk = MyBase.GetWherePrimaryKey
			
			return MyBase.LoadFromSql(sql + wherepk, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
			
		End Function

		''' <summary>
		''' Per-column Field holders, handed to GetField together with the column name by every
		''' typed and string property below.
		''' </summary>
		Private fields As MyFields = New MyFields()

		Private _whereClause As WhereClause = Nothing
		''' <summary>
		''' Created on first access and kept. All conditions added through Where therefore land on
		''' this entity's Query until WhereClauseReset is called.
		''' </summary>
		Public ReadOnly Property Where() As WhereClause
			Get
				If _whereClause Is Nothing Then
					_whereClause = New WhereClause(Me)
				End If
				Return _whereClause
			End Get
		End Property

		Private _aggregateClause As AggregateClause = Nothing
		''' <summary>
		''' Same lazy pattern as Where. Aggregate parameters added through it accumulate on Query
		''' until AggregateClauseReset.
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
        ''' Parameter definitions named after their columns with an @ prefix. Each getter calls
        ''' CriaADODBAParameter on every read and nothing is stored here. Sizes are 0 for
        ''' fixed-width types and the column length for VarChar: 100 for Descr_mnf, 5 for
        ''' CodModelo_mnf and 8 for the two user columns.
        ''' </summary>
        <ComVisible(False)> _
	Public Class Parameters 
		
		
		Public Shared ReadOnly Property Num_mnf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_mnf", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Descr_mnf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descr_mnf", SqlDbType.VarChar, 100)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodModelo_mnf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodModelo_mnf", SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_mnf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_mnf", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_mnf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_mnf", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property AtInat_mnf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AtInat_mnf", SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrAlt_mnf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_mnf", SqlDbType.VarChar, 8)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataAlt_mnf As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_mnf", SqlDbType.DateTime, 0)
			End Get
		End Property
		
	End Class

    
    ''' <summary>
    ''' Instance-property view of the column names for COM callers, which cannot read the shared
    ''' constants in ColumnNames. Each value matches the constant of the same name.
    ''' </summary>
    <ComClass()> _
	Public Class ModeloNFColumnNames 

			Public ReadOnly Property Num_mnf As String
				Get
					Return "Num_mnf"
				End Get
			End Property

			Public ReadOnly Property Descr_mnf As String
				Get
					Return "Descr_mnf"
				End Get
			End Property

			Public ReadOnly Property CodModelo_mnf As String
				Get
					Return "CodModelo_mnf"
				End Get
			End Property

			Public ReadOnly Property UsrCad_mnf As String
				Get
					Return "UsrCad_mnf"
				End Get
			End Property

			Public ReadOnly Property DataCad_mnf As String
				Get
					Return "DataCad_mnf"
				End Get
			End Property

			Public ReadOnly Property AtInat_mnf As String
				Get
					Return "AtInat_mnf"
				End Get
			End Property

			Public ReadOnly Property UsrAlt_mnf As String
				Get
					Return "UsrAlt_mnf"
				End Get
			End Property

			Public ReadOnly Property DataAlt_mnf As String
				Get
					Return "DataAlt_mnf"
				End Get
			End Property


	End Class

	
	''' <summary>
	''' Column names as constants for .NET code. They are used as keys for IsColumnNull in
	''' GetInfoData and as the column names of the where and aggregate parameters.
	''' </summary>
	<ComVisible(false)> _
	Public Class ColumnNames
		
        Public Const Num_mnf As String = "Num_mnf"
        Public Const Descr_mnf As String = "Descr_mnf"
        Public Const CodModelo_mnf As String = "CodModelo_mnf"
        Public Const UsrCad_mnf As String = "UsrCad_mnf"
        Public Const DataCad_mnf As String = "DataCad_mnf"
        Public Const AtInat_mnf As String = "AtInat_mnf"
        Public Const UsrAlt_mnf As String = "UsrAlt_mnf"
        Public Const DataAlt_mnf As String = "DataAlt_mnf"

	End Class
	

    ''' <summary>
    ''' Cache for ColumnNamesCOM, created on the first call.
    ''' </summary>
    Private ade As ModeloNFColumnNames

	''' <summary>
	''' Returns the same ModeloNFColumnNames instance on every call after the first.
	''' </summary>
	Public Function ColumnNamesCOM () As ModeloNFColumnNames

       if ade Is Nothing Then
          ade = New ModeloNFColumnNames()
       end if

       Return ade

    End Function

	''' <summary>
	''' Builds the INSERT from the parameters that CreateParameters appends. Num_mnf is left out of
	''' the column and value lists and becomes an output parameter. The text ends with "SELECT ? =
	''' SCOPE_IDENTITY()", so the identity the server assigns comes back in that last parameter.
	''' Placeholders are positional: seven "?" for the data columns, then one for Num_mnf, matching
	''' the append order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		
		Dim extraSQL AS New System.text.StringBuilder
		Dim extraVALUES AS New System.text.StringBuilder
		
		Dim CMDCOMMAND As command = new CommandClass()
		
		CMDCOMMAND.CommandType = UAUADODB.CommandTypeEnum.adCmdText 
		
		Me.CreateParameters(CMDCOMMAND)
		
		dim param As Parameter
		For each param In CMDCOMMAND.Parameters
		
		' Matched by name because every read of Parameters.Num_mnf calls the factory again.
		' Comparing names picks out the key column whatever instance the command holds.
		IF  param.Name =  _ModeloNF.Parameters.Num_mnf.Name Then

		Else
		
			' The @ prefix is stripped to get the bracketed column name; for example "@Descr_mnf"
			' becomes "[Descr_mnf],".
			extraSQL.append("[" & param.Name.Replace("@","") & "],")
			extraVALUES.append("?,")
			
		End If
		
		Next
		Dim UAUADOBParameter as new ParameterClass()
		' Switched to output only after the loop, so the trailing placeholder receives the new
		' identity instead of sending a value.
		CMDCOMMAND.Parameters(_ModeloNF.Parameters.Num_mnf.Name).direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters always
		' adds seven non-key parameters, so both lists are non-empty here. For table ModeloNF the
		' text reads INSERT INTO [ModeloNF] ([Descr_mnf],...,[DataAlt_mnf]) VALUES (?,?,?,?,?,?,?)
		' SELECT ? = SCOPE_IDENTITY().
		CMDCOMMAND.CommandText = string.format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ",Me.QuerySource,extraSQL.ToString(0,extraSQL.Length - 1),extraVALUES.ToString(0,extraVALUES.Length - 1),"?")
	   
	   return CMDCOMMAND

    End Function 'GetInsertCommand

	''' <summary>
	''' Hands all eight parameters, in CreateParameters order, to the base class, which writes the
	''' UPDATE text from them.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		
		Dim CMDCOMMAND As command = new CommandClass()
		
		CMDCOMMAND.CommandType = UAUADODB.CommandTypeEnum.adCmdText 
		
		CreateParameters(CMDCOMMAND)
		
		CMDCOMMAND.CommandText = MyBase.GetSQLUpdate(CMDCOMMAND.Parameters)

       return CMDCOMMAND
	   
    End Function 'GetUpdateCommand

	''' <summary>
	''' Only the key parameter is appended. The DELETE therefore carries just the primary key
	''' condition from GetWherePrimaryKey, after the declaration prefix built from the command's
	''' parameters.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim extraSQL AS New System.text.StringBuilder 
        Dim CMDCOMMAND As command = new CommandClass()
		
		CMDCOMMAND.CommandType = UAUADODB.CommandTypeEnum.adCmdText 
		
		CMDCOMMAND.Parameters.Append(_ModeloNF.Parameters.Num_mnf)
		
		' The prefix is written first and the DELETE is appended to it in the With block.
		' Assigning CommandText afterwards instead of appending would drop the declarations.
		CMDCOMMAND.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(CMDCOMMAND)
		
		With CMDCOMMAND
		
		.CommandText =  .CommandText & "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey 
		
		End With

        Return CMDCOMMAND
		
    End Function 
	
    ''' <summary>
    ''' Append order defines the placeholder order for the insert and the parameter list for the
    ''' update. Num_mnf must stay last because the insert text binds its trailing "?" to the last
    ''' parameter.
    ''' </summary>
    Private Sub CreateParameters(
        ByVal cmd As command
    )
        
        cmd.Parameters.Append(_ModeloNF.Parameters.Descr_mnf)
        cmd.Parameters.Append(_ModeloNF.Parameters.CodModelo_mnf)
        cmd.Parameters.Append(_ModeloNF.Parameters.UsrCad_mnf)
        cmd.Parameters.Append(_ModeloNF.Parameters.DataCad_mnf)
        cmd.Parameters.Append(_ModeloNF.Parameters.AtInat_mnf)
        cmd.Parameters.Append(_ModeloNF.Parameters.UsrAlt_mnf)
        cmd.Parameters.Append(_ModeloNF.Parameters.DataAlt_mnf)
        cmd.Parameters.Append(_ModeloNF.Parameters.Num_mnf)
        
    End Sub 'CreateParameters
	
    ''' <summary>
    ''' Dim pkItems(0) creates a one-element array, so the key is the single column Num_mnf.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim pkItems(0) As String
        pkItems(0) = "Num_mnf"
        Return pkItems
    End Function 'GetPrimaryKeyFields

    ''' <summary>
    ''' Same column as the key. The insert treats it as server-generated and never sends a value for
    ''' it.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_mnf"
    End Function 'GetIdentityField

	
	''' <summary>
	''' Positions the cursor by zero-based index, so Index 3 lands on the fourth row. Index at or
	''' past RowCount walks to the last row. Zero or a negative index stays on the first row.
	''' </summary>
	Public Sub Item( ByVal Index As Integer)
	
		' Positioning works by stepping forward from the first row. Example: RowCount 5 and Index
		' 9 runs i from 0 to 3, four moves, which lands on row five. With RowCount 0, any Index of
		' zero or more takes this branch and the loop body never runs.
		If Index >= Me.RowCount then
			Me.Rewind()
			For i As Integer = 0 to Me.RowCount - 2
				Me.MoveNext
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			' Index 2 runs i = 0 and 1, two moves from the first row, which lands on the third
			' row.
			For i As Integer = 0 to (Index - 1)
					Me.MoveNext
			Next
		End If
	End Sub
	
	Private _joins as JoinsProxy = Nothing
	
	''' <summary>
	''' Created once and passed to Query.SetJoins on first access. Later reads return the same
	''' proxy, already registered with the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins is Nothing Then
                _joins = new JoinsProxy()
                Me.Query.SetJoins(_joins)
			End If
			
			Return _joins
		End Get
    End Property
	
	''' <summary>
	''' Runs only the not-null check. The Catch rethrows with Throw, which keeps the original stack
	''' trace. AddNew, Insert and Alter each call this before writing anything.
	''' </summary>
	Private Sub ValidaDados(ByVal objModeloNFInfo As ModeloNFInfo)
		Try
			ValidaDadosNotNull (objModeloNFInfo)
		Catch ex As Exception 
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal Num_mnf As Int32)
	
	End Sub
	
	''' <summary>
	''' Collects every missing required column before throwing, so one exception lists them all.
	''' Example: if Descr_mnf and UsrCad_mnf are both Nothing, the second argument is
	''' "Descr_mnf,UsrCad_mnf,", trailing comma included.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objModeloNFInfo  As ModeloNFInfo) 
		
		
		Dim msgErro As String = ""
		
		Try
		
			If objModeloNFInfo.Descr_mnf is Nothing Then
			   msgErro = msgErro & "Descr_mnf,"
			End If 
			If objModeloNFInfo.CodModelo_mnf is Nothing Then
			   msgErro = msgErro & "CodModelo_mnf,"
			End If 
			If objModeloNFInfo.UsrCad_mnf is Nothing Then
			   msgErro = msgErro & "UsrCad_mnf,"
			End If 
			' DataCad_mnf is a DateTime and cannot be Nothing, so it is compared against the date
			' literal instead.
			If objModeloNFInfo.DataCad_mnf = "#12:00:00 AM#" Then
			   msgErro = msgErro & "DataCad_mnf,"
			End If 
			
			' When every check passes, msgErro stays empty and nothing is thrown.
			If Not msgErro = "" Then
				Throw new ExceptionValoresInvalidos("",  msgErro)
			End If
		
		Catch ex As Exception  
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Writes the info values into the in-memory recordset. If a row with the same key is found, it
	''' is overwritten in place; otherwise a new row is appended. Nothing is sent to the database
	''' here.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objModeloNFInfo As ModeloNFInfo)
		Try
		
			ValidaDados(objModeloNFInfo)
			
			' FindByPrimaryKey is tried only when rows exist, so an empty recordset always gets a
			' new row. EOF after the search means no row matched.
			If Not Me.RowCount = 0 Then
				Me.FindByPrimaryKey(objModeloNFInfo)
				If Me.DefaultView.EOF = True Then
					MyBase.AddNew()
				End If
			Else 
				MyBase.AddNew()
			End If
            
            Me.Descr_mnf = objModeloNFInfo.Descr_mnf
            
            Me.CodModelo_mnf = objModeloNFInfo.CodModelo_mnf
            
            Me.UsrCad_mnf = objModeloNFInfo.UsrCad_mnf
            
            Me.DataCad_mnf = objModeloNFInfo.DataCad_mnf
            
            Me.AtInat_mnf = objModeloNFInfo.AtInat_mnf
            
            ' If the source column is null, the target is set null rather than being read through
            ' the typed property; DataAlt_mnf below follows the same rule.
            if objModeloNFInfo.IsColumnNull(objModeloNFInfo.ColumnNames().UsrAlt_mnf) Then
				Me.SetColumnNull(objModeloNFInfo.ColumnNames().UsrAlt_mnf)
			Else
            Me.UsrAlt_mnf = objModeloNFInfo.UsrAlt_mnf
            end if 
            
            if objModeloNFInfo.IsColumnNull(objModeloNFInfo.ColumnNames().DataAlt_mnf) Then
				Me.SetColumnNull(objModeloNFInfo.ColumnNames().DataAlt_mnf)
			Else
            Me.DataAlt_mnf = objModeloNFInfo.DataAlt_mnf
            end if 
			
			
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Validates, passes the info object to the base Insert, then returns Num_mnf read from that
	''' same object. The caller gets whatever key the base call leaves in it.
	''' </summary>
	Public Function Insert(ByVal objModeloNFInfo As ModeloNFInfo) As Int32
		Try
			
			ValidaDados(objModeloNFInfo)
			
			MyBase.Insert(objModeloNFInfo)
		    
			Return objModeloNFInfo.Num_mnf
		Catch ex As Exception
			Throw
		End Try
	End Function
	
	''' <summary>
	''' Validation runs first, so a missing required column stops the update before the base class
	''' is called.
	''' </summary>
	Public Sub Alter(ByVal objModeloNFInfo As ModeloNFInfo)
		Try
			
			ValidaDados(objModeloNFInfo)

			MyBase.Alter(objModeloNFInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Convenience overload. It builds an info object that holds only the key and delegates, since
	''' deletion needs nothing else.
	''' </summary>
	Public Sub Delete(ByVal Num_mnf As Int32)
		Try
            Me.ValidaDELETE(Num_mnf)
			Dim objModeloNFInfo As ModeloNFInfo = New ModeloNFInfo()
			objModeloNFInfo.Num_mnf = Num_mnf
			Delete(objModeloNFInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Deletes in the database through the base class, then removes the same row from the loaded
	''' recordset. Position and filter are saved before the key search and restored after it, so the
	''' caller's cursor and filter survive the lookup.
	''' </summary>
	Public Sub Delete(ByVal objModeloNFInfo As ModeloNFInfo)
		Dim selfModeloNF As New ModeloNF()
		Try
			
			ValidaDELETE(objModeloNFInfo.Num_mnf)
			

			MyBase.Delete(objModeloNFInfo)
					
			' Skipped when nothing is loaded. A key that is not among the loaded rows leaves the
			' recordset unchanged because of the EOF check.
			If Not Me.RowCount = 0 Then
				
				Me.ArmazenarPosicaoEFiltro 

				Dim entityDELETE As New ModeloNFInfo
				
				
				entityDELETE.Num_mnf = objModeloNFInfo.Num_mnf
				

				Me.FindByPrimaryKey(entityDELETE)

				IF Not Me.DefaultView.EOF Then
					' Removes only the row found by the search, then accepts the change for that
					' row alone.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				END IF
				
				Me.RestaurarPosicaoFiltro 
				
			End If
			
		Catch ex As Exception 
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As ModeloNFInfo

		Dim objModeloNFInfo As New ModeloNFInfo()
	    	
		' With no current row, where BOF or EOF is true as in an empty recordset, the info object
		' comes back with default values and no exception.
		If Not (Me.DefaultView.EOF = True OrElse Me.DefaultView.BOF = True) Then
			
			objModeloNFInfo.Num_mnf = Me.Num_mnf
			objModeloNFInfo.Descr_mnf = Me.Descr_mnf
			objModeloNFInfo.CodModelo_mnf = Me.CodModelo_mnf
			objModeloNFInfo.UsrCad_mnf = Me.UsrCad_mnf
			objModeloNFInfo.DataCad_mnf = Me.DataCad_mnf
			objModeloNFInfo.AtInat_mnf = Me.AtInat_mnf
			' Nullable columns are copied only when not null; otherwise the info object keeps its
			' default value for them.
			If Not Me.IsColumnNull(ColumnNames.UsrAlt_mnf) Then
				objModeloNFInfo.UsrAlt_mnf = Me.UsrAlt_mnf
			End If
			If Not Me.IsColumnNull(ColumnNames.DataAlt_mnf) Then
				objModeloNFInfo.DataAlt_mnf = Me.DataAlt_mnf
			End If
		End If

		return objModeloNFInfo

	End Function

	''' <summary>
	''' Each typed property reads or writes the current row through GetField, passing the Field
	''' holder and the column name. The base Get and Set helpers for each type do the conversion.
	''' </summary>
	Public Overridable Property Num_mnf() AS Int32
		Get
			return MyBase.GetInteger(MyBase.GetField( fields.Num_mnf, "Num_mnf"))
		End Get
		Set (ByVal Value As int32)
			MyBase.SetInteger(MyBase.GetField( fields.Num_mnf, "Num_mnf"), Value) 
		End Set
	End Property
	
	Public Overridable Property Descr_mnf() AS String
		Get
			return MyBase.GetString(MyBase.GetField( fields.Descr_mnf, "Descr_mnf"))
		End Get
		Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField( fields.Descr_mnf, "Descr_mnf"), Value) 
		End Set
	End Property
	
	Public Overridable Property CodModelo_mnf() AS String
		Get
			return MyBase.GetString(MyBase.GetField( fields.CodModelo_mnf, "CodModelo_mnf"))
		End Get
		Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField( fields.CodModelo_mnf, "CodModelo_mnf"), Value) 
		End Set
	End Property
	
	Public Overridable Property UsrCad_mnf() AS String
		Get
			return MyBase.GetString(MyBase.GetField( fields.UsrCad_mnf, "UsrCad_mnf"))
		End Get
		Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField( fields.UsrCad_mnf, "UsrCad_mnf"), Value) 
		End Set
	End Property
	
	Public Overridable Property DataCad_mnf() AS DateTime
		Get
			return MyBase.GetDateTime(MyBase.GetField( fields.DataCad_mnf, "DataCad_mnf"))
		End Get
		Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField( fields.DataCad_mnf, "DataCad_mnf"), Value) 
		End Set
	End Property
	
	Public Overridable Property AtInat_mnf() AS Byte
		Get
			return MyBase.GetByte(MyBase.GetField( fields.AtInat_mnf, "AtInat_mnf"))
		End Get
		Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField( fields.AtInat_mnf, "AtInat_mnf"), Value) 
		End Set
	End Property
	
	Public Overridable Property UsrAlt_mnf() AS String
		Get
			return MyBase.GetString(MyBase.GetField( fields.UsrAlt_mnf, "UsrAlt_mnf"))
		End Get
		Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField( fields.UsrAlt_mnf, "UsrAlt_mnf"), Value) 
		End Set
	End Property
	
	Public Overridable Property DataAlt_mnf() AS DateTime
		Get
			return MyBase.GetDateTime(MyBase.GetField( fields.DataAlt_mnf, "DataAlt_mnf"))
		End Get
		Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField( fields.DataAlt_mnf, "DataAlt_mnf"), Value) 
		End Set
	End Property
	
	''' <summary>
	''' String view of the column. A null column reads as String.Empty, and assigning String.Empty
	''' stores null. Any other text is converted by SetIntegerAsString and written through Num_mnf;
	''' for example "42" stores 42.
	''' </summary>
	Public Overridable Property s_Num_mnf() As String
		Get
			If Me.IsColumnNull("Num_mnf") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_mnf, "Num_mnf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Num_mnf")
			Else
				Num_mnf = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Same empty-means-null mapping as s_Num_mnf. Non-empty text passes through SetStringAsString
	''' into Descr_mnf, so an empty string can never be stored through this property.
	''' </summary>
	Public Overridable Property s_Descr_mnf() As String
		Get
			If Me.IsColumnNull("Descr_mnf") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_mnf, "Descr_mnf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("Descr_mnf")
			Else
				Descr_mnf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_CodModelo_mnf() As String
		Get
			If Me.IsColumnNull("CodModelo_mnf") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodModelo_mnf, "CodModelo_mnf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("CodModelo_mnf")
			Else
				CodModelo_mnf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_UsrCad_mnf() As String
		Get
			If Me.IsColumnNull("UsrCad_mnf") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_mnf, "UsrCad_mnf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("UsrCad_mnf")
			Else
				UsrCad_mnf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Dates follow the same rule: empty text stores null, and other text goes through
	''' SetDateTimeAsString into DataCad_mnf.
	''' </summary>
	Public Overridable Property s_DataCad_mnf() As String
		Get
			If Me.IsColumnNull("DataCad_mnf") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_mnf, "DataCad_mnf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DataCad_mnf")
			Else
				DataCad_mnf = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Byte column: empty text stores null, and other text goes through SetByteAsString into
	''' AtInat_mnf.
	''' </summary>
	Public Overridable Property s_AtInat_mnf() As String
		Get
			If Me.IsColumnNull("AtInat_mnf") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_mnf, "AtInat_mnf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("AtInat_mnf")
			Else
				AtInat_mnf = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_UsrAlt_mnf() As String
		Get
			If Me.IsColumnNull("UsrAlt_mnf") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_mnf, "UsrAlt_mnf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("UsrAlt_mnf")
			Else
				UsrAlt_mnf = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_DataAlt_mnf() As String
		Get
			If Me.IsColumnNull("DataAlt_mnf") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_mnf, "DataAlt_mnf"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull("DataAlt_mnf")
			Else
				DataAlt_mnf = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Plain holders with one Field slot per column. The typed and string properties reference them
	''' when they call GetField.
	''' </summary>
	Private Class MyFields
		
		Public Property Num_mnf() As Field
			Get
				Return num_mnf_Field
			End Get
			Set (ByVal Value As Field)
				num_mnf_Field = Value
			End Set
		End Property
		Private num_mnf_Field As Field

		Public Property Descr_mnf() As Field
			Get
				Return descr_mnf_Field
			End Get
			Set (ByVal Value As Field)
				descr_mnf_Field = Value
			End Set
		End Property
		Private descr_mnf_Field As Field

		Public Property CodModelo_mnf() As Field
			Get
				Return codmodelo_mnf_Field
			End Get
			Set (ByVal Value As Field)
				codmodelo_mnf_Field = Value
			End Set
		End Property
		Private codmodelo_mnf_Field As Field

		Public Property UsrCad_mnf() As Field
			Get
				Return usrcad_mnf_Field
			End Get
			Set (ByVal Value As Field)
				usrcad_mnf_Field = Value
			End Set
		End Property
		Private usrcad_mnf_Field As Field

		Public Property DataCad_mnf() As Field
			Get
				Return datacad_mnf_Field
			End Get
			Set (ByVal Value As Field)
				datacad_mnf_Field = Value
			End Set
		End Property
		Private datacad_mnf_Field As Field

		Public Property AtInat_mnf() As Field
			Get
				Return atinat_mnf_Field
			End Get
			Set (ByVal Value As Field)
				atinat_mnf_Field = Value
			End Set
		End Property
		Private atinat_mnf_Field As Field

		Public Property UsrAlt_mnf() As Field
			Get
				Return usralt_mnf_Field
			End Get
			Set (ByVal Value As Field)
				usralt_mnf_Field = Value
			End Set
		End Property
		Private usralt_mnf_Field As Field

		Public Property DataAlt_mnf() As Field
			Get
				Return dataalt_mnf_Field
			End Get
			Set (ByVal Value As Field)
				dataalt_mnf_Field = Value
			End Set
		End Property
		Private dataalt_mnf_Field As Field
	
	End Class


	''' <summary>
	''' Fluent where builder bound to one entity. Each column property registers an equality
	''' condition on first access and returns that same condition afterwards, so repeated reads of
	''' Where.Num_mnf reach a single condition.
	''' </summary>
	<ComVisible(false)> _
	Public Class WhereClause
	
	
		Private _Num_mnf_W As WhereParameter = Nothing
		Private _Descr_mnf_W As WhereParameter = Nothing
		Private _CodModelo_mnf_W As WhereParameter = Nothing
		Private _UsrCad_mnf_W As WhereParameter = Nothing
		Private _DataCad_mnf_W As WhereParameter = Nothing
		Private _AtInat_mnf_W As WhereParameter = Nothing
		Private _UsrAlt_mnf_W As WhereParameter = Nothing
		Private _DataAlt_mnf_W As WhereParameter = Nothing
	
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Reading a column through TearOff directly bypasses the per-column cache and registers a
		''' fresh condition on every read. This allows two conditions on the same column.
		''' </summary>
		Private _tearOff As TearOffWhereParameter = Nothing
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
			
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
				
				Return _tearOff
			
			End Get
		End Property

		
		
		''' <summary>
		''' The first access goes through TearOff, which registers the condition. The cached field
		''' lets later reads return it without registering it again.
		''' </summary>
		Public ReadOnly Property Num_mnf() As WhereParameter 
			Get
				If _Num_mnf_W Is Nothing Then
					_Num_mnf_W = TearOff.Num_mnf
				End If
				Return _Num_mnf_W
			End Get
		End Property
		
		Public ReadOnly Property Descr_mnf() As WhereParameter 
			Get
				If _Descr_mnf_W Is Nothing Then
					_Descr_mnf_W = TearOff.Descr_mnf
				End If
				Return _Descr_mnf_W
			End Get
		End Property
		
		Public ReadOnly Property CodModelo_mnf() As WhereParameter 
			Get
				If _CodModelo_mnf_W Is Nothing Then
					_CodModelo_mnf_W = TearOff.CodModelo_mnf
				End If
				Return _CodModelo_mnf_W
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_mnf() As WhereParameter 
			Get
				If _UsrCad_mnf_W Is Nothing Then
					_UsrCad_mnf_W = TearOff.UsrCad_mnf
				End If
				Return _UsrCad_mnf_W
			End Get
		End Property
		
		Public ReadOnly Property DataCad_mnf() As WhereParameter 
			Get
				If _DataCad_mnf_W Is Nothing Then
					_DataCad_mnf_W = TearOff.DataCad_mnf
				End If
				Return _DataCad_mnf_W
			End Get
		End Property
		
		Public ReadOnly Property AtInat_mnf() As WhereParameter 
			Get
				If _AtInat_mnf_W Is Nothing Then
					_AtInat_mnf_W = TearOff.AtInat_mnf
				End If
				Return _AtInat_mnf_W
			End Get
		End Property
		
		Public ReadOnly Property UsrAlt_mnf() As WhereParameter 
			Get
				If _UsrAlt_mnf_W Is Nothing Then
					_UsrAlt_mnf_W = TearOff.UsrAlt_mnf
				End If
				Return _UsrAlt_mnf_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_mnf() As WhereParameter 
			Get
				If _DataAlt_mnf_W Is Nothing Then
					_DataAlt_mnf_W = TearOff.DataAlt_mnf
				End If
				Return _DataAlt_mnf_W
			End Get
		End Property
		
		''' <summary>
		''' Clearing the cached fields matters as much as flushing the query. Without it, the next
		''' read would return a condition that is no longer registered with Query.
		''' </summary>
		Public Sub WhereClauseReset() 
		
			_Num_mnf_W = Nothing
			_Descr_mnf_W = Nothing
			_CodModelo_mnf_W = Nothing
			_UsrCad_mnf_W = Nothing
			_DataCad_mnf_W = Nothing
			_AtInat_mnf_W = Nothing
			_UsrAlt_mnf_W = Nothing
			_DataAlt_mnf_W = Nothing
			Me._entity.Query.FlushWhereParameters()

        End Sub
	
		Private _entity As BusinessEntity
		
		<ComVisible(false)> _
		Public Class TearOffWhereParameter
		
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

		
			Public ReadOnly Property Num_mnf() As WhereParameter 
				Get
					' Every tear-off property builds its condition with the Igual operand and adds
					' it under the entity's QuerySource on each read.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_mnf, Parameters.Num_mnf, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_mnf() As WhereParameter 
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_mnf, Parameters.Descr_mnf, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodModelo_mnf() As WhereParameter 
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodModelo_mnf, Parameters.CodModelo_mnf, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_mnf() As WhereParameter 
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_mnf, Parameters.UsrCad_mnf, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_mnf() As WhereParameter 
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_mnf, Parameters.DataCad_mnf, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_mnf() As WhereParameter 
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_mnf, Parameters.AtInat_mnf, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_mnf() As WhereParameter 
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_mnf, Parameters.UsrAlt_mnf, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_mnf() As WhereParameter 
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_mnf, Parameters.DataAlt_mnf, WhereParameter.Operand.Igual)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	End Class
	
	''' <summary>
	''' Same lazy, one-per-column cache pattern as WhereClause, applied to aggregate parameters on
	''' the entity's Query.
	''' </summary>
	<ComVisible(false)> _
		Public Class AggregateClause
	
	
		Private _Num_mnf_W As AggregateParameter = Nothing
		Private _Descr_mnf_W As AggregateParameter = Nothing
		Private _CodModelo_mnf_W As AggregateParameter = Nothing
		Private _UsrCad_mnf_W As AggregateParameter = Nothing
		Private _DataCad_mnf_W As AggregateParameter = Nothing
		Private _AtInat_mnf_W As AggregateParameter = Nothing
		Private _UsrAlt_mnf_W As AggregateParameter = Nothing
		Private _DataAlt_mnf_W As AggregateParameter = Nothing
	
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' As with the where tear-off, each read of a column here adds a new aggregate parameter.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter = Nothing
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
			
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			
			End Get
		End Property

		''' <summary>
		''' Cached like the where properties, so each column adds at most one aggregate parameter
		''' until the reset.
		''' </summary>
		Public ReadOnly Property Num_mnf() As AggregateParameter 
			Get
				If _Num_mnf_W Is Nothing Then
					_Num_mnf_W = TearOff.Num_mnf
				End If
				Return _Num_mnf_W
			End Get
		End Property
		
		Public ReadOnly Property Descr_mnf() As AggregateParameter 
			Get
				If _Descr_mnf_W Is Nothing Then
					_Descr_mnf_W = TearOff.Descr_mnf
				End If
				Return _Descr_mnf_W
			End Get
		End Property
		
		Public ReadOnly Property CodModelo_mnf() As AggregateParameter 
			Get
				If _CodModelo_mnf_W Is Nothing Then
					_CodModelo_mnf_W = TearOff.CodModelo_mnf
				End If
				Return _CodModelo_mnf_W
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_mnf() As AggregateParameter 
			Get
				If _UsrCad_mnf_W Is Nothing Then
					_UsrCad_mnf_W = TearOff.UsrCad_mnf
				End If
				Return _UsrCad_mnf_W
			End Get
		End Property
		
		Public ReadOnly Property DataCad_mnf() As AggregateParameter 
			Get
				If _DataCad_mnf_W Is Nothing Then
					_DataCad_mnf_W = TearOff.DataCad_mnf
				End If
				Return _DataCad_mnf_W
			End Get
		End Property
		
		Public ReadOnly Property AtInat_mnf() As AggregateParameter 
			Get
				If _AtInat_mnf_W Is Nothing Then
					_AtInat_mnf_W = TearOff.AtInat_mnf
				End If
				Return _AtInat_mnf_W
			End Get
		End Property
		
		Public ReadOnly Property UsrAlt_mnf() As AggregateParameter 
			Get
				If _UsrAlt_mnf_W Is Nothing Then
					_UsrAlt_mnf_W = TearOff.UsrAlt_mnf
				End If
				Return _UsrAlt_mnf_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_mnf() As AggregateParameter 
			Get
				If _DataAlt_mnf_W Is Nothing Then
					_DataAlt_mnf_W = TearOff.DataAlt_mnf
				End If
				Return _DataAlt_mnf_W
			End Get
		End Property
		
		''' <summary>
		''' Clears the caches together with FlushAggregateParameters, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset() 
		
			_Num_mnf_W = Nothing
			_Descr_mnf_W = Nothing
			_CodModelo_mnf_W = Nothing
			_UsrCad_mnf_W = Nothing
			_DataCad_mnf_W = Nothing
			_AtInat_mnf_W = Nothing
			_UsrAlt_mnf_W = Nothing
			_DataAlt_mnf_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

        End Sub
	
		Private _entity As BusinessEntity
		
		<ComVisible(false)> _
		Public Class TearOffAggregateParameter
		
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_mnf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_mnf, Parameters.Num_mnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descr_mnf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_mnf, Parameters.Descr_mnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodModelo_mnf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodModelo_mnf, Parameters.CodModelo_mnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_mnf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_mnf, Parameters.UsrCad_mnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_mnf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_mnf, Parameters.DataCad_mnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_mnf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_mnf, Parameters.AtInat_mnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_mnf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_mnf, Parameters.UsrAlt_mnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_mnf() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_mnf, Parameters.DataAlt_mnf)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	End Class
	
	''' <summary>
	''' Wraps one JoinParameter taken from the Joins list. Its column properties and
	''' AddJoinCondition share the JoinConditions dictionary, keyed by column text, so each key
	''' holds at most one condition.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause
		Private _joinparameter As JoinParameter
	
	
		Private _Num_mnf_J As JoinCondition = Nothing
		Private _Descr_mnf_J As JoinCondition = Nothing
		Private _CodModelo_mnf_J As JoinCondition = Nothing
		Private _UsrCad_mnf_J As JoinCondition = Nothing
		Private _DataCad_mnf_J As JoinCondition = Nothing
		Private _AtInat_mnf_J As JoinCondition = Nothing
		Private _UsrAlt_mnf_J As JoinCondition = Nothing
		Private _DataAlt_mnf_J As JoinCondition = Nothing
	
		Public Sub New(byval JParameter as JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' Built over the same JoinParameter, so the tear-off and this clause read and write one
		''' dictionary.
		''' </summary>
		Private _tearOff As TearOffJoinParameter = Nothing
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
			
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			
			End Get
		End Property

		''' <summary>
		''' Column names added here are passed to AddResultColumnFromJoinedTable; ClearResultColumn
		''' empties that list again.
		''' </summary>
		Public Sub AddResultColumn(ColumnName as String)

            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)

		End Sub


        Public Sub ClearResultColumn()

            _joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Clears the dictionary and the per-column caches together. Clearing only one would leave
        ''' cached conditions that no longer appear in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            _joinparameter.JoinConditions.Clear()
            _Num_mnf_J = Nothing
            _Descr_mnf_J = Nothing
            _CodModelo_mnf_J = Nothing
            _UsrCad_mnf_J = Nothing
            _DataCad_mnf_J = Nothing
            _AtInat_mnf_J = Nothing
            _UsrAlt_mnf_J = Nothing
            _DataAlt_mnf_J = Nothing

        End Sub


		Public Function AddJoinCondition(ByVal  FromJoinClause as JoinClause, ByVal ColumnParameter as Parameter, optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Igual) as JoinCondition
			
			Dim columnwithAlias as String
			
			If FromJoinClause Is Nothing Then
				columnwithAlias = ColumnParameter.Name.Replace("@","")
			Else
				columnwithAlias = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@","") + "]"
			End If
			
			Dim joinCondition as JoinCondition
			
			' A bare-name key is the same key the tear-off uses. AddJoinCondition(Nothing,
			' Parameters.Num_mnf) and Num_mnf therefore return the same condition, whichever of
			' them created it.
			If _joinparameter.JoinConditions.ContainsKey(columnwithAlias) Then
				joinCondition = _joinparameter.JoinConditions.Item(columnwithAlias)
			Else
				joinCondition = New JoinCondition(columnwithAlias,ColumnParameter,"",Operand,False,Nothing,Nothing)
				_joinparameter.AddJoinCondition(joinCondition)
			End If
				
			Return joinCondition
		
		End Function

		Public ReadOnly Property Num_mnf() As JoinCondition
			Get
					
				If _Num_mnf_J Is Nothing Then
					_Num_mnf_J = TearOff.Num_mnf
				End If
				
				Return _Num_mnf_J
				
			End Get
		End Property
		
		Public ReadOnly Property Descr_mnf() As JoinCondition
			Get
					
				If _Descr_mnf_J Is Nothing Then
					_Descr_mnf_J = TearOff.Descr_mnf
				End If
				
				Return _Descr_mnf_J
				
			End Get
		End Property
		
		Public ReadOnly Property CodModelo_mnf() As JoinCondition
			Get
					
				If _CodModelo_mnf_J Is Nothing Then
					_CodModelo_mnf_J = TearOff.CodModelo_mnf
				End If
				
				Return _CodModelo_mnf_J
				
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_mnf() As JoinCondition
			Get
					
				If _UsrCad_mnf_J Is Nothing Then
					_UsrCad_mnf_J = TearOff.UsrCad_mnf
				End If
				
				Return _UsrCad_mnf_J
				
			End Get
		End Property
		
		Public ReadOnly Property DataCad_mnf() As JoinCondition
			Get
					
				If _DataCad_mnf_J Is Nothing Then
					_DataCad_mnf_J = TearOff.DataCad_mnf
				End If
				
				Return _DataCad_mnf_J
				
			End Get
		End Property
		
		Public ReadOnly Property AtInat_mnf() As JoinCondition
			Get
					
				If _AtInat_mnf_J Is Nothing Then
					_AtInat_mnf_J = TearOff.AtInat_mnf
				End If
				
				Return _AtInat_mnf_J
				
			End Get
		End Property
		
		Public ReadOnly Property UsrAlt_mnf() As JoinCondition
			Get
					
				If _UsrAlt_mnf_J Is Nothing Then
					_UsrAlt_mnf_J = TearOff.UsrAlt_mnf
				End If
				
				Return _UsrAlt_mnf_J
				
			End Get
		End Property
		
		Public ReadOnly Property DataAlt_mnf() As JoinCondition
			Get
					
				If _DataAlt_mnf_J Is Nothing Then
					_DataAlt_mnf_J = TearOff.DataAlt_mnf
				End If
				
				Return _DataAlt_mnf_J
				
			End Get
		End Property
		
		<ComVisible(False)> _
		Public Class TearOffJoinParameter
		
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
				''' <summary>
				''' Looks up the plain column name first, so a repeated read returns the stored
				''' condition. A new condition, with Igual and table name "ModeloNF", is created and
				''' added only when the key is absent.
				''' </summary>
				Public ReadOnly Property Num_mnf() As JoinCondition
					Get
					
						If Me._clause.JoinConditions.ContainsKey("Num_mnf") Then
							return Me._clause.JoinConditions.Item("Num_mnf")
						Else
						
							Dim joinCondition as JoinCondition = New JoinCondition("Num_mnf", Parameters.Num_mnf,"",WhereParameter.Operand.Igual,false,Nothing,"ModeloNF")
							Me._clause.AddJoinCondition(joinCondition)
							Return joinCondition
						End If
						
					End Get
				End Property
				
				Public ReadOnly Property Descr_mnf() As JoinCondition
					Get
					
						If Me._clause.JoinConditions.ContainsKey("Descr_mnf") Then
							return Me._clause.JoinConditions.Item("Descr_mnf")
						Else
						
							Dim joinCondition as JoinCondition = New JoinCondition("Descr_mnf", Parameters.Descr_mnf,"",WhereParameter.Operand.Igual,false,Nothing,"ModeloNF")
							Me._clause.AddJoinCondition(joinCondition)
							Return joinCondition
						End If
						
					End Get
				End Property
				
				Public ReadOnly Property CodModelo_mnf() As JoinCondition
					Get
					
						If Me._clause.JoinConditions.ContainsKey("CodModelo_mnf") Then
							return Me._clause.JoinConditions.Item("CodModelo_mnf")
						Else
						
							Dim joinCondition as JoinCondition = New JoinCondition("CodModelo_mnf", Parameters.CodModelo_mnf,"",WhereParameter.Operand.Igual,false,Nothing,"ModeloNF")
							Me._clause.AddJoinCondition(joinCondition)
							Return joinCondition
						End If
						
					End Get
				End Property
				
				Public ReadOnly Property UsrCad_mnf() As JoinCondition
					Get
					
						If Me._clause.JoinConditions.ContainsKey("UsrCad_mnf") Then
							return Me._clause.JoinConditions.Item("UsrCad_mnf")
						Else
						
							Dim joinCondition as JoinCondition = New JoinCondition("UsrCad_mnf", Parameters.UsrCad_mnf,"",WhereParameter.Operand.Igual,false,Nothing,"ModeloNF")
							Me._clause.AddJoinCondition(joinCondition)
							Return joinCondition
						End If
						
					End Get
				End Property
				
				Public ReadOnly Property DataCad_mnf() As JoinCondition
					Get
					
						If Me._clause.JoinConditions.ContainsKey("DataCad_mnf") Then
							return Me._clause.JoinConditions.Item("DataCad_mnf")
						Else
						
							Dim joinCondition as JoinCondition = New JoinCondition("DataCad_mnf", Parameters.DataCad_mnf,"",WhereParameter.Operand.Igual,false,Nothing,"ModeloNF")
							Me._clause.AddJoinCondition(joinCondition)
							Return joinCondition
						End If
						
					End Get
				End Property
				
				Public ReadOnly Property AtInat_mnf() As JoinCondition
					Get
					
						If Me._clause.JoinConditions.ContainsKey("AtInat_mnf") Then
							return Me._clause.JoinConditions.Item("AtInat_mnf")
						Else
						
							Dim joinCondition as JoinCondition = New JoinCondition("AtInat_mnf", Parameters.AtInat_mnf,"",WhereParameter.Operand.Igual,false,Nothing,"ModeloNF")
							Me._clause.AddJoinCondition(joinCondition)
							Return joinCondition
						End If
						
					End Get
				End Property
				
				Public ReadOnly Property UsrAlt_mnf() As JoinCondition
					Get
					
						If Me._clause.JoinConditions.ContainsKey("UsrAlt_mnf") Then
							return Me._clause.JoinConditions.Item("UsrAlt_mnf")
						Else
						
							Dim joinCondition as JoinCondition = New JoinCondition("UsrAlt_mnf", Parameters.UsrAlt_mnf,"",WhereParameter.Operand.Igual,false,Nothing,"ModeloNF")
							Me._clause.AddJoinCondition(joinCondition)
							Return joinCondition
						End If
						
					End Get
				End Property
				
				Public ReadOnly Property DataAlt_mnf() As JoinCondition
					Get
					
						If Me._clause.JoinConditions.ContainsKey("DataAlt_mnf") Then
							return Me._clause.JoinConditions.Item("DataAlt_mnf")
						Else
						
							Dim joinCondition as JoinCondition = New JoinCondition("DataAlt_mnf", Parameters.DataAlt_mnf,"",WhereParameter.Operand.Igual,false,Nothing,"ModeloNF")
							Me._clause.AddJoinCondition(joinCondition)
							Return joinCondition
						End If
						
					End Get
				End Property
				
			Private _clause as JoinParameter
			
		End Class
	End Class
	
	''' <summary>
	''' List of join parameters keyed by joined alias. The Joins property registers it with the
	''' query.
	''' </summary>
	<ComVisible(false)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		
		''' <summary>
		''' Returns a new JoinClause on every read, so its per-column caches start empty each time
		''' while the conditions persist in the JoinParameter dictionary. An unknown alias yields
		''' Nothing, so callers must check the result before using it.
		''' </summary>
		Public Default ReadOnly Property JoinClause(JoinedAlias as String) As JoinClause

			Get
			    
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(Me.Item(JoinedAlias))
				Else
					return nothing
				End If

			End Get

		End Property
			
			
	End Class
	
End Class
