' Maps the RegistroControleMaterial table onto a recordset-backed entity. LoadAll and
' LoadByPrimaryKey fill the recordset, and the typed and string properties read and write columns
' of the current row. The Info-object methods validate, copy and persist one record keyed by
' Cod_ContMat, Emp_ContMat, Num_ContMat and Obra_ContMat. The Parameters factory supplies the
' typed ADO parameters shared by the insert, update and delete commands and by the query helpers,
' so their names and order must agree everywhere. Where, Aggregate and Joins lazily build clause
' objects that register conditions on the entity's Query, and their reset methods clear both the
' cached objects and what Query holds.
#Region "Imports"

Imports System
Imports System.Data
Imports System.Text
Imports System.Collections.Generic
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

#End Region

''' <summary>
''' Data access for the RegistroControleMaterial table
''' </summary>
Partial Public MustInherit Class _RegistroControleMaterial
       Inherits SqlClientEntity

#Region "Parameters"

       ''' <summary>
       ''' Each property calls CriaADODBAParameter on every read, passing the @-prefixed column
       ''' name, its SQL Server type and a size; fixed-width types pass 0. GetInsertCommand strips
       ''' the @ to build the bracketed column list, and AddJoinCondition does the same to build its
       ''' keys, so each name here must equal the table's column name exactly.
       ''' </summary>
       <ComVisible(False)>
       Public Class Parameters
           
		''' <summary>
		''' One of the four primary-key columns. LoadByPrimaryKey and GetDeleteCommand add it first
		''' of the four.
		''' </summary>
		Public Shared ReadOnly Property Num_ContMat() As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@Num_ContMat", SqlDbType.Int, 0)
               End Get
           End Property
           
		''' <summary>
		''' Nullable varchar column of up to 255 characters; AddNew(Info) writes a null into it when
		''' the Info object flags it as null.
		''' </summary>
		Public Shared ReadOnly Property ResRec_ContMat() As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@ResRec_ContMat", SqlDbType.VarChar, 255)
               End Get
           End Property
           
		''' <summary>
		''' Key column, up to 10 characters. ValidaDadosNotNull rejects an Info object whose
		''' Cod_ContMat is Nothing.
		''' </summary>
		Public Shared ReadOnly Property Cod_ContMat() As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@Cod_ContMat", SqlDbType.VarChar, 10)
               End Get
           End Property
           
		''' <summary>
		''' Key column, up to 5 characters, with the same Nothing check as Cod_ContMat.
		''' </summary>
		Public Shared ReadOnly Property Obra_ContMat() As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@Obra_ContMat", SqlDbType.VarChar, 5)
               End Get
           End Property
           
		Public Shared ReadOnly Property CodFornecedor_ContMat() As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@CodFornecedor_ContMat", SqlDbType.Int, 0)
               End Get
           End Property
           
		''' <summary>
		''' A TinyInt parameter, which is why the matching entity property is typed Byte.
		''' </summary>
		Public Shared ReadOnly Property Aprovado_ContMat() As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@Aprovado_ContMat", SqlDbType.TinyInt, 0)
               End Get
           End Property
           
		Public Shared ReadOnly Property NotaFiscal_ContMat() As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@NotaFiscal_ContMat", SqlDbType.VarChar, 50)
               End Get
           End Property
           
		Public Shared ReadOnly Property DtRegistro_ContMat() As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@DtRegistro_ContMat", SqlDbType.DateTime, 0)
               End Get
           End Property
           
		Public Shared ReadOnly Property IdenTLocal_ContMat() As Parameter
               Get
                   ' The size passed for this Text column is the largest Int32 value, unlike the
                   ' fixed varchar lengths used for the other string columns.
                   Return UAUADODBUtil.CriaADODBAParameter("@IdenTLocal_ContMat", SqlDbType.Text, 2147483647)
               End Get
           End Property
           
		Public Shared ReadOnly Property DtCad_ContMat() As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@DtCad_ContMat", SqlDbType.DateTime, 0)
               End Get
           End Property
           
		Public Shared ReadOnly Property UsrAlt_ContMat() As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ContMat", SqlDbType.VarChar, 8)
               End Get
           End Property
           
		Public Shared ReadOnly Property DtAlt_ContMat() As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@DtAlt_ContMat", SqlDbType.DateTime, 0)
               End Get
           End Property
           
		Public Shared ReadOnly Property UsrCad_ContMat() As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ContMat", SqlDbType.VarChar, 8)
               End Get
           End Property
           
		Public Shared ReadOnly Property CodResp_ContMat() As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@CodResp_ContMat", SqlDbType.Int, 0)
               End Get
           End Property
           
		''' <summary>
		''' SmallInt key column, matching the Int16 and Short arguments taken by Delete and
		''' LoadByPrimaryKey.
		''' </summary>
		Public Shared ReadOnly Property Emp_ContMat() As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@Emp_ContMat", SqlDbType.SmallInt, 0)
               End Get
           End Property
           
		Public Shared ReadOnly Property Anexos_ContMat() As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@Anexos_ContMat", SqlDbType.TinyInt, 0)
               End Get
           End Property
           
		Public Shared ReadOnly Property TipoOrigem_ContMat() As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@TipoOrigem_ContMat", SqlDbType.TinyInt, 0)
               End Get
           End Property
           
		Public Shared ReadOnly Property Origem_ContMat() As Parameter
               Get
                   Return UAUADODBUtil.CriaADODBAParameter("@Origem_ContMat", SqlDbType.VarChar, 100)
               End Get
           End Property
           
		Public Shared ReadOnly Property Entregue_ContMat() As Parameter
               Get
                   ' A Bit parameter, surfaced as a Boolean property and copied without a null
                   ' check by AddNew(Info) and GetInfoData.
                   Return UAUADODBUtil.CriaADODBAParameter("@Entregue_ContMat", SqlDbType.Bit, 0)
               End Get
           End Property
           
       End Class
#End Region

	''' <summary>
	''' Holds one Field slot per column, each Nothing at first. Every typed property hands its slot,
	''' together with the literal column name, to GetField.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Created on the first read of Where and kept for the life of the entity.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on the first read of Aggregate.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on the first read of Joins, which also registers it with Query at that moment.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Initializes a new instance of the _RegistroControleMaterial class.
	''' </summary>
       Public Sub New()
           ' QuerySource names the table in every statement built here: bare in LoadAll and the
           ' INSERT, in brackets for LoadByPrimaryKey and DELETE. It is also the source name that
           ' WhereClause registers its conditions under.
           Me.QuerySource = "RegistroControleMaterial"
       End Sub

	''' <summary>
	''' Adds a new blank row to the storage list and current data source
	''' </summary>
	Public Overrides Sub AddNew()
		' Sets no defaults of its own. The AddNew overload that takes an Info object calls the
		' base method and then fills the columns.
		MyBase.AddNew()
		
	End Sub

	''' <summary>
	''' Loads all of the records in the database, and sets the currentRow to the first row in the
	''' the storage list
	''' </summary>
	''' <returns>Returns true if the load was successful</returns>
	Public Function LoadAll() As Boolean

		' With no parameters, LoadFromSql runs the plain text "SELECT * FROM
		' RegistroControleMaterial" without any filter. The Boolean result comes straight from
		' LoadFromSql.
		Dim parameters As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' Loads a single record based on the primary key(s) and sets the currentRow to the new row in the
	''' the storage list
	''' </summary>
	''' <returns>Returns true if the load was successful</returns>
	''' <remarks>May load multiple records, but only sets the currentRow to the first row</remarks>
	Public Overridable Function LoadByPrimaryKey(ByVal Cod_ContMat As String, ByVal Emp_ContMat As Short, ByVal Num_ContMat As Int32, ByVal Obra_ContMat As String) As Boolean

		' Keys are Parameter objects and values are the caller's arguments;
		' CriaDeclaracaoParametros reads the whole dictionary to build the statement prefix.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim wh As String = ""
		
		' The order is Num, Cod, Obra, Emp, the same order GetDeleteCommand appends, while
		' GetPrimaryKeyFields lists the names alphabetically.
		parameters.Add(_RegistroControleMaterial.Parameters.Num_ContMat, Num_ContMat)
		parameters.Add(_RegistroControleMaterial.Parameters.Cod_ContMat, Cod_ContMat)
		parameters.Add(_RegistroControleMaterial.Parameters.Obra_ContMat, Obra_ContMat)
		parameters.Add(_RegistroControleMaterial.Parameters.Emp_ContMat, Emp_ContMat)
	 	' The generated text becomes the start of the statement, and the SELECT is appended after
	 	' it.
	 	Dim SQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' wh is still empty at this point, so the text ends in "WHERE " and the key condition is
		' attached only in the LoadFromSql call below.
		SQL = SQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wh
		 ' GetWherePrimaryKey supplies the key condition. Appending it after the SELECT text
		 ' completes the statement, so this assignment must come before the return.
		 wh = Me.GetWherePrimaryKey()
		
		' The remarks above say several rows may match, and only the first becomes current; the
		' Boolean result is whatever LoadFromSql returns.
		Return MyBase.LoadFromSql(SQL + wh, parameters, CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' Column names for COM clients
	''' </summary>
	Public Function ColumnNamesCOM() As RegistroControleMaterialColumnNames
		' A Static local in an instance method lives per entity instance, so each entity builds
		' its column-name object once, on the first call, and reuses it afterwards.
		Static objColumnNames As RegistroControleMaterialColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New RegistroControleMaterialColumnNames()
		End If
		Return objColumnNames
	End Function

	''' <summary>
	''' Appends all 19 parameters in one fixed order. GetInsertCommand derives both its column list
	''' and its ? placeholders from this collection, and GetUpdateCommand passes it to GetSQLUpdate,
	''' so a reorder here changes both commands together.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
	
		cmd.Parameters.Append(_RegistroControleMaterial.Parameters.Num_ContMat)
		cmd.Parameters.Append(_RegistroControleMaterial.Parameters.ResRec_ContMat)
		cmd.Parameters.Append(_RegistroControleMaterial.Parameters.Cod_ContMat)
		cmd.Parameters.Append(_RegistroControleMaterial.Parameters.Obra_ContMat)
		cmd.Parameters.Append(_RegistroControleMaterial.Parameters.CodFornecedor_ContMat)
		cmd.Parameters.Append(_RegistroControleMaterial.Parameters.Aprovado_ContMat)
		cmd.Parameters.Append(_RegistroControleMaterial.Parameters.NotaFiscal_ContMat)
		cmd.Parameters.Append(_RegistroControleMaterial.Parameters.DtRegistro_ContMat)
		cmd.Parameters.Append(_RegistroControleMaterial.Parameters.IdenTLocal_ContMat)
		cmd.Parameters.Append(_RegistroControleMaterial.Parameters.DtCad_ContMat)
		cmd.Parameters.Append(_RegistroControleMaterial.Parameters.UsrAlt_ContMat)
		cmd.Parameters.Append(_RegistroControleMaterial.Parameters.DtAlt_ContMat)
		cmd.Parameters.Append(_RegistroControleMaterial.Parameters.UsrCad_ContMat)
		cmd.Parameters.Append(_RegistroControleMaterial.Parameters.CodResp_ContMat)
		cmd.Parameters.Append(_RegistroControleMaterial.Parameters.Emp_ContMat)
		cmd.Parameters.Append(_RegistroControleMaterial.Parameters.Anexos_ContMat)
		cmd.Parameters.Append(_RegistroControleMaterial.Parameters.TipoOrigem_ContMat)
		cmd.Parameters.Append(_RegistroControleMaterial.Parameters.Origem_ContMat)
		cmd.Parameters.Append(_RegistroControleMaterial.Parameters.Entregue_ContMat)
		
	End Sub

	''' <summary>
	''' New String(3) sets the upper bound to 3, so the array holds exactly these four key column
	''' names, which this override hands to the base class.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
   Return New String(3){"Cod_ContMat","Emp_ContMat","Num_ContMat","Obra_ContMat"}
  End Function


	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward. For
	''' Index 3 it calls MoveNext three times and stops on the fourth row. An Index of RowCount
	''' or more leaves the cursor on the last row. Zero or a negative Index rewinds to the first
	''' row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
           ' With RowCount 0, every non-negative Index lands here. The loop below then runs zero
           ' times, and the cursor stays where Rewind left it.
           If Index >= RowCount Then

               Dim i As Integer
               ' Starting from the first row, RowCount - 1 moves end on the last row; with 5
               ' rows, 4 moves.
               Rewind
               ' The upper bound RowCount - 2 gives RowCount - 1 passes; for a single row the loop
               ' does not run.
               For i = 0 To RowCount - 2 
                   MoveNext()
               Next

               Return 
           Else
               ' A negative Index is handled like zero, with no exception.
               If Index <= 0 Then
                   Rewind
               Else
               
               Rewind ()
               Dim i As Integer 
               ' The moves count from the first row. For Index 1 the loop runs once and stops on
               ' the second row.
               For i = 0 To Index - 1 
                   MoveNext()
               Next

               End If
           End If
       End Sub

	''' <summary>
       ''' Holder for all of the Join Conditions to inject into the Query
       ''' </summary>
       Public ReadOnly Property Joins() As JoinsProxy
           Get
               ' The proxy is created once and handed to Query immediately. Join clauses added
               ' through it later are therefore seen by the query without another SetJoins call.
               If Me._joins Is Nothing Then
                   Me._joins = New JoinsProxy
                   Me.Query.SetJoins(Me._joins)
               End If

               Return Me._joins
           End Get
       End Property

	''' <summary>
	''' Runs before AddNew(Info), Insert and Alter. Any error from ValidaDadosNotNull reaches the
	''' caller unchanged, because a bare Throw rethrows the same exception with its stack trace.
	''' </summary>
	private sub ValidaDados(objRegistroControleMaterialInfo as RegistroControleMaterialInfo)
		Try
			ValidaDadosNotNull(objRegistroControleMaterialInfo)
		Catch ex as Exception
			Throw
		End Try
	End sub

	Private sub ValidaDELETE(ByVal Cod_ContMat as String,ByVal Emp_ContMat as Int16,ByVal Num_ContMat as Int32,ByVal Obra_ContMat as String)
		 
	End sub

	''' <summary>
	''' Collects the names of the two key columns checked here that are Nothing on the Info object.
	''' For example, with both missing the list is "Cod_ContMat,Obra_ContMat,", trailing comma kept,
	''' and it is passed as the second argument of ExceptionValoresInvalidos.
	''' </summary>
	Private sub ValidaDadosNotNull(objRegistroControleMaterialInfo as RegistroControleMaterialInfo)
		Dim stringColunasNaoPreenchidas as String = ""
		Try
			 ' Only Nothing counts as missing; a string that exists, of any length, passes this
			 ' check.
			 If objRegistroControleMaterialInfo.Cod_ContMat is nothing Then 
				stringColunasNaoPreenchidas = stringColunasNaoPreenchidas & "Cod_ContMat,"
			End If 
			 If objRegistroControleMaterialInfo.Obra_ContMat is nothing Then 
				stringColunasNaoPreenchidas = stringColunasNaoPreenchidas & "Obra_ContMat,"
			End If 
			' An empty list means both checks passed, and the method returns without throwing.
			If stringColunasNaoPreenchidas <> "" Then
				Throw new ExceptionValoresInvalidos ("", stringColunasNaoPreenchidas)
			end if
		Catch ex as Exception
			Throw
		End Try
	End sub

       ''' <summary>
       ''' Adds or reuses a row and fills it from the Info object, so the entity ends positioned on
       ''' that row. Validation runs first, so an Info object missing Cod_ContMat or Obra_ContMat
       ''' throws before any row is added.
       ''' </summary>
       Public Overloads Sub AddNew(objRegistroControleMaterialInfo as RegistroControleMaterialInfo)

		Try
			ValidaDados(objRegistroControleMaterialInfo)
			' When rows are loaded, FindByPrimaryKey looks for one with the same key. If the
			' recordset is not at EOF afterwards, no row is added and the assignments below
			' overwrite the current row in place.
			If Not (me.RowCount = 0) Then
				me.FindByPrimaryKey(objRegistroControleMaterialInfo)
				' EOF after the lookup means no loaded row matched, so a new blank row is appended
				' and becomes the target of the assignments.
				If CType(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If 
			Else
				' Storage List Is empty so just do it
				MyBase.AddNew()
			End If
			
			' Key columns and TipoOrigem_ContMat, Emp_ContMat and Entregue_ContMat are assigned
			' directly. Every other column checks the Info object's null flag, so a null there
			' becomes a null in the row rather than a converted default value.
			Me.Num_ContMat = objRegistroControleMaterialInfo.Num_ContMat
			 ' The null flag is read on the Info object by column name from its own ColumnNames,
			 ' and SetColumnNull is given the same name for this entity's row.
			 If objRegistroControleMaterialInfo.IsColumnNull(objRegistroControleMaterialInfo.ColumnNames.ResRec_ContMat) Then 
					Me.SetColumnNull(objRegistroControleMaterialInfo.ColumnNames.ResRec_ContMat) 
				Else
						ResRec_ContMat = objRegistroControleMaterialInfo.ResRec_ContMat
				End If
			Me.Cod_ContMat = objRegistroControleMaterialInfo.Cod_ContMat
			Me.Obra_ContMat = objRegistroControleMaterialInfo.Obra_ContMat
			 If objRegistroControleMaterialInfo.IsColumnNull(objRegistroControleMaterialInfo.ColumnNames.CodFornecedor_ContMat) Then 
					Me.SetColumnNull(objRegistroControleMaterialInfo.ColumnNames.CodFornecedor_ContMat) 
				Else
						CodFornecedor_ContMat = objRegistroControleMaterialInfo.CodFornecedor_ContMat
				End If
			 If objRegistroControleMaterialInfo.IsColumnNull(objRegistroControleMaterialInfo.ColumnNames.Aprovado_ContMat) Then 
					Me.SetColumnNull(objRegistroControleMaterialInfo.ColumnNames.Aprovado_ContMat) 
				Else
						Aprovado_ContMat = objRegistroControleMaterialInfo.Aprovado_ContMat
				End If
			 If objRegistroControleMaterialInfo.IsColumnNull(objRegistroControleMaterialInfo.ColumnNames.NotaFiscal_ContMat) Then 
					Me.SetColumnNull(objRegistroControleMaterialInfo.ColumnNames.NotaFiscal_ContMat) 
				Else
						NotaFiscal_ContMat = objRegistroControleMaterialInfo.NotaFiscal_ContMat
				End If
			 If objRegistroControleMaterialInfo.IsColumnNull(objRegistroControleMaterialInfo.ColumnNames.DtRegistro_ContMat) Then 
					Me.SetColumnNull(objRegistroControleMaterialInfo.ColumnNames.DtRegistro_ContMat) 
				Else
						DtRegistro_ContMat = objRegistroControleMaterialInfo.DtRegistro_ContMat
				End If
			 If objRegistroControleMaterialInfo.IsColumnNull(objRegistroControleMaterialInfo.ColumnNames.IdenTLocal_ContMat) Then 
					Me.SetColumnNull(objRegistroControleMaterialInfo.ColumnNames.IdenTLocal_ContMat) 
				Else
						IdenTLocal_ContMat = objRegistroControleMaterialInfo.IdenTLocal_ContMat
				End If
			 If objRegistroControleMaterialInfo.IsColumnNull(objRegistroControleMaterialInfo.ColumnNames.DtCad_ContMat) Then 
					Me.SetColumnNull(objRegistroControleMaterialInfo.ColumnNames.DtCad_ContMat) 
				Else
						DtCad_ContMat = objRegistroControleMaterialInfo.DtCad_ContMat
				End If
			 If objRegistroControleMaterialInfo.IsColumnNull(objRegistroControleMaterialInfo.ColumnNames.UsrAlt_ContMat) Then 
					Me.SetColumnNull(objRegistroControleMaterialInfo.ColumnNames.UsrAlt_ContMat) 
				Else
						UsrAlt_ContMat = objRegistroControleMaterialInfo.UsrAlt_ContMat
				End If
			 If objRegistroControleMaterialInfo.IsColumnNull(objRegistroControleMaterialInfo.ColumnNames.DtAlt_ContMat) Then 
					Me.SetColumnNull(objRegistroControleMaterialInfo.ColumnNames.DtAlt_ContMat) 
				Else
						DtAlt_ContMat = objRegistroControleMaterialInfo.DtAlt_ContMat
				End If
			 If objRegistroControleMaterialInfo.IsColumnNull(objRegistroControleMaterialInfo.ColumnNames.UsrCad_ContMat) Then 
					Me.SetColumnNull(objRegistroControleMaterialInfo.ColumnNames.UsrCad_ContMat) 
				Else
						UsrCad_ContMat = objRegistroControleMaterialInfo.UsrCad_ContMat
				End If
			 If objRegistroControleMaterialInfo.IsColumnNull(objRegistroControleMaterialInfo.ColumnNames.CodResp_ContMat) Then 
					Me.SetColumnNull(objRegistroControleMaterialInfo.ColumnNames.CodResp_ContMat) 
				Else
						CodResp_ContMat = objRegistroControleMaterialInfo.CodResp_ContMat
				End If
			' Key column copied with no null check, after the nullable columns before it; the
			' order of these assignments does not affect the result.
			Me.Emp_ContMat = objRegistroControleMaterialInfo.Emp_ContMat
			 If objRegistroControleMaterialInfo.IsColumnNull(objRegistroControleMaterialInfo.ColumnNames.Anexos_ContMat) Then 
					Me.SetColumnNull(objRegistroControleMaterialInfo.ColumnNames.Anexos_ContMat) 
				Else
						Anexos_ContMat = objRegistroControleMaterialInfo.Anexos_ContMat
				End If
			' Copied directly, so whatever value the Info object holds is written even if that
			' object tracks it as null.
			Me.TipoOrigem_ContMat = objRegistroControleMaterialInfo.TipoOrigem_ContMat
			 If objRegistroControleMaterialInfo.IsColumnNull(objRegistroControleMaterialInfo.ColumnNames.Origem_ContMat) Then 
					Me.SetColumnNull(objRegistroControleMaterialInfo.ColumnNames.Origem_ContMat) 
				Else
						Origem_ContMat = objRegistroControleMaterialInfo.Origem_ContMat
				End If
			' Entregue_ContMat is the last column written; the row is complete once this
			' assignment runs.
			Me.Entregue_ContMat = objRegistroControleMaterialInfo.Entregue_ContMat
			
		Catch ex As Exception 
			' Any failure, whether from validation, the lookup or a setter, reaches the caller
			' unchanged. A row already appended by MyBase.AddNew stays in the recordset.
			Throw 
		End Try
	End Sub
    
	''' <summary>
	''' ValidaDados runs before MyBase.Insert, so an Info object with Cod_ContMat or Obra_ContMat
	''' set to Nothing is rejected before the base insert is reached.
	''' </summary>
	Public Sub Insert(objRegistroControleMaterialInfo as RegistroControleMaterialInfo)
		try
			ValidaDados(objRegistroControleMaterialInfo)
			MyBase.Insert(objRegistroControleMaterialInfo)
		Catch ex as Exception
			Throw 
		End Try	
	End Sub

	''' <summary>
	''' Applies the same Nothing check on the two string key columns before handing the Info object
	''' to MyBase.Alter.
	''' </summary>
	Public Sub Alter (objRegistroControleMaterialInfo as RegistroControleMaterialInfo)
		try
			ValidaDados(objRegistroControleMaterialInfo)
			MyBase.Alter(objRegistroControleMaterialInfo)
		Catch ex as Exception
			Throw
		End Try	
	End Sub

	''' <summary>
	''' Builds an Info object carrying only the four key values and delegates to the Info overload.
	''' Every other column stays as the new object was constructed.
	''' </summary>
	Public Sub Delete (Cod_ContMat as String,Emp_ContMat as Int16,Num_ContMat as Int32,Obra_ContMat as String)
		Try
			ValidaDELETE(Cod_ContMat,Emp_ContMat,Num_ContMat,Obra_ContMat)
			Dim objRegistroControleMaterialInfo as RegistroControleMaterialInfo = New RegistroControleMaterialInfo
			
				objRegistroControleMaterialInfo.Num_ContMat = Num_ContMat
				objRegistroControleMaterialInfo.Cod_ContMat = Cod_ContMat
				objRegistroControleMaterialInfo.Obra_ContMat = Obra_ContMat
				objRegistroControleMaterialInfo.Emp_ContMat = Emp_ContMat 	
			
			' The Info overload runs the base delete and then removes the matching loaded row, if
			' there is one.
			Me.Delete(objRegistroControleMaterialInfo)

		Catch ex as Exception
			Throw 
		End Try	
	End Sub

	''' <summary>
	''' Deletes the record through the base class and then removes the matching row from the loaded
	''' recordset, so the in-memory data agrees with the database. Position and filter are saved and
	''' restored around the local lookup.
	''' </summary>
	Public Sub Delete (objRegistroControleMaterialInfo as RegistroControleMaterialInfo)
		Dim objNovoRegistro as RegistroControleMaterial = New RegistroControleMaterial
		Try
			ValidaDELETE(objRegistroControleMaterialInfo.Cod_ContMat,objRegistroControleMaterialInfo.Emp_ContMat,objRegistroControleMaterialInfo.Num_ContMat,objRegistroControleMaterialInfo.Obra_ContMat)
			' The base delete comes first. If it throws, the code below is skipped and the loaded
			' rows stay untouched.
			MyBase.Delete(objRegistroControleMaterialInfo)
			
			' With no rows loaded there is nothing to synchronize.
			If Not (me.RowCount = 0) Then
				' The key lookup below moves the cursor, so the current position and filter are
				' saved first; RestaurarPosicaoFiltro puts them back afterwards.
				me.ArmazenarPosicaoEFiltro()
				
					' A separate Info object carries only the four key values into
					' FindByPrimaryKey.
					Dim objRegistroControleMaterialInfoFilter as RegistroControleMaterialInfo = New RegistroControleMaterialInfo				
					objRegistroControleMaterialInfoFilter.Num_ContMat = objRegistroControleMaterialInfo.Num_ContMat
					objRegistroControleMaterialInfoFilter.Cod_ContMat = objRegistroControleMaterialInfo.Cod_ContMat
					objRegistroControleMaterialInfoFilter.Obra_ContMat = objRegistroControleMaterialInfo.Obra_ContMat
					objRegistroControleMaterialInfoFilter.Emp_ContMat = objRegistroControleMaterialInfo.Emp_ContMat
					Me.FindByPrimaryKey(objRegistroControleMaterialInfoFilter)					
			
				' EOF means the deleted record was not among the loaded rows, so only the position
				' and filter are restored.
				If Not (CType(Me.DefaultView, RecordsetClass).EOF) Then
					' Deletes just the current recordset row, and AcceptChanges is also limited to
					' the current row by adAffectCurrent, so other rows are not touched by these
					' two calls.
					CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If 
				' Runs whether or not a row was found, so callers always get their saved position
				' and filter back.
				me.RestaurarPosicaoFiltro()
			End If
		Catch ex as Exception
			Throw 
		End Try	
	End Sub
	''' <summary>
	''' Copies the current row into a new Info object. Non-null columns are assigned, and null
	''' columns are skipped, which leaves those properties as the new object was constructed.
	''' </summary>
	Public function GetInfoData() As RegistroControleMaterialInfo   
		Dim ObjInfo As RegistroControleMaterialInfo = new RegistroControleMaterialInfo
	
			' EOF or BOF is true when there is no current row, as in an empty recordset.
			If Not (CType(Me.DefaultView, RecordsetClass).EOF OrElse CType(Me.DefaultView, RecordsetClass).BOF) Then
				
				' Key columns and TipoOrigem_ContMat, Emp_ContMat and Entregue_ContMat are copied
				' without a null check, mirroring AddNew(Info).
				ObjInfo.Num_ContMat = Me.Num_ContMat
				
				' Each nullable column is read only when it is not null, so the typed getter is
				' never called on a null value.
				If Not Me.IsColumnNull("ResRec_ContMat") Then
				ObjInfo.ResRec_ContMat = Me.ResRec_ContMat
				End If
						
				ObjInfo.Cod_ContMat = Me.Cod_ContMat
				
				ObjInfo.Obra_ContMat = Me.Obra_ContMat
				
				If Not Me.IsColumnNull("CodFornecedor_ContMat") Then
				ObjInfo.CodFornecedor_ContMat = Me.CodFornecedor_ContMat
				End If
						
				If Not Me.IsColumnNull("Aprovado_ContMat") Then
				ObjInfo.Aprovado_ContMat = Me.Aprovado_ContMat
				End If
						
				If Not Me.IsColumnNull("NotaFiscal_ContMat") Then
				ObjInfo.NotaFiscal_ContMat = Me.NotaFiscal_ContMat
				End If
						
				If Not Me.IsColumnNull("DtRegistro_ContMat") Then
				ObjInfo.DtRegistro_ContMat = Me.DtRegistro_ContMat
				End If
						
				If Not Me.IsColumnNull("IdenTLocal_ContMat") Then
				ObjInfo.IdenTLocal_ContMat = Me.IdenTLocal_ContMat
				End If
						
				If Not Me.IsColumnNull("DtCad_ContMat") Then
				ObjInfo.DtCad_ContMat = Me.DtCad_ContMat
				End If
						
				If Not Me.IsColumnNull("UsrAlt_ContMat") Then
				ObjInfo.UsrAlt_ContMat = Me.UsrAlt_ContMat
				End If
						
				If Not Me.IsColumnNull("DtAlt_ContMat") Then
				ObjInfo.DtAlt_ContMat = Me.DtAlt_ContMat
				End If
						
				If Not Me.IsColumnNull("UsrCad_ContMat") Then
				ObjInfo.UsrCad_ContMat = Me.UsrCad_ContMat
				End If
						
				If Not Me.IsColumnNull("CodResp_ContMat") Then
				ObjInfo.CodResp_ContMat = Me.CodResp_ContMat
				End If
						
				ObjInfo.Emp_ContMat = Me.Emp_ContMat
				
				If Not Me.IsColumnNull("Anexos_ContMat") Then
				ObjInfo.Anexos_ContMat = Me.Anexos_ContMat
				End If
						
				ObjInfo.TipoOrigem_ContMat = Me.TipoOrigem_ContMat
				
				If Not Me.IsColumnNull("Origem_ContMat") Then
				ObjInfo.Origem_ContMat = Me.Origem_ContMat
				End If
						
				ObjInfo.Entregue_ContMat = Me.Entregue_ContMat
				
			End If					

		' Also returned when no row was current; in that case no column was copied and the object
		' is in its freshly constructed state.
		Return ObjInfo

	End Function


#Region "Class Property Declarations"

	' --------------------------------------------------------------------------------
	'  Num_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [Num_ContMat]() As Integer
           Get
               ' Reads the column from the current row via GetInteger, passing GetField both the
               ' cached Field slot and the literal column name. Num_ContMat is a key part, copied
               ' without a null check by AddNew(Info) and GetInfoData.
               Return Me.GetInteger(Me.GetField(fields.Num_ContMat, "Num_ContMat"))
           End Get
           Set(ByVal Value As Integer)
               ' Writes into the current row only. No validation runs here, unlike Insert and
               ' Alter.
               Me.SetInteger(Me.GetField(fields.Num_ContMat, "Num_ContMat"), Value)
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  ResRec_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [ResRec_ContMat]() As String
           Get
               ' Varchar column, treated as nullable: AddNew(Info) writes a null instead when the
               ' Info object flags ResRec_ContMat as null.
               Return Me.GetString(Me.GetField(fields.ResRec_ContMat, "ResRec_ContMat"))
           End Get
           Set(ByVal Value As String)
               Me.SetString(Me.GetField(fields.ResRec_ContMat, "ResRec_ContMat"), Value)
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  Cod_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [Cod_ContMat]() As String
           Get
               ' Key column read as String. ValidaDadosNotNull checks only the Info object, not
               ' this property.
               Return Me.GetString(Me.GetField(fields.Cod_ContMat, "Cod_ContMat"))
           End Get
           Set(ByVal Value As String)
               Me.SetString(Me.GetField(fields.Cod_ContMat, "Cod_ContMat"), Value)
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  Obra_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [Obra_ContMat]() As String
           Get
               ' Key column read as String, covered by the same Info-object Nothing check as
               ' Cod_ContMat.
               Return Me.GetString(Me.GetField(fields.Obra_ContMat, "Obra_ContMat"))
           End Get
           Set(ByVal Value As String)
               Me.SetString(Me.GetField(fields.Obra_ContMat, "Obra_ContMat"), Value)
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  CodFornecedor_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [CodFornecedor_ContMat]() As Integer
           Get
               ' Int column read through GetInteger, treated as nullable by AddNew(Info) and
               ' GetInfoData.
               Return Me.GetInteger(Me.GetField(fields.CodFornecedor_ContMat, "CodFornecedor_ContMat"))
           End Get
           Set(ByVal Value As Integer)
               Me.SetInteger(Me.GetField(fields.CodFornecedor_ContMat, "CodFornecedor_ContMat"), Value)
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  Aprovado_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [Aprovado_ContMat]() As Byte
           Get
               ' TinyInt column surfaced as Byte, matching its TinyInt parameter.
               Return Me.GetByte(Me.GetField(fields.Aprovado_ContMat, "Aprovado_ContMat"))
           End Get
           Set(ByVal Value As Byte)
               Me.SetByte(Me.GetField(fields.Aprovado_ContMat, "Aprovado_ContMat"), Value)
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  NotaFiscal_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [NotaFiscal_ContMat]() As String
           Get
               ' Varchar column of up to 50 characters by its parameter, treated as nullable.
               Return Me.GetString(Me.GetField(fields.NotaFiscal_ContMat, "NotaFiscal_ContMat"))
           End Get
           Set(ByVal Value As String)
               Me.SetString(Me.GetField(fields.NotaFiscal_ContMat, "NotaFiscal_ContMat"), Value)
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  DtRegistro_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [DtRegistro_ContMat]() As DateTime 
           Get
               ' DateTime column read through GetDateTime, treated as nullable.
               Return Me.GetDateTime(Me.GetField(fields.DtRegistro_ContMat, "DtRegistro_ContMat"))
           End Get
           Set(ByVal Value As DateTime)
               Me.SetDateTime(Me.GetField(fields.DtRegistro_ContMat, "DtRegistro_ContMat"), Value)
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  IdenTLocal_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [IdenTLocal_ContMat]() As String
           Get
               ' The Text column, the one whose parameter is sized to the largest Int32; treated
               ' as nullable.
               Return Me.GetString(Me.GetField(fields.IdenTLocal_ContMat, "IdenTLocal_ContMat"))
           End Get
           Set(ByVal Value As String)
               Me.SetString(Me.GetField(fields.IdenTLocal_ContMat, "IdenTLocal_ContMat"), Value)
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  DtCad_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [DtCad_ContMat]() As DateTime 
           Get
               ' DateTime column, treated as nullable by AddNew(Info) and GetInfoData.
               Return Me.GetDateTime(Me.GetField(fields.DtCad_ContMat, "DtCad_ContMat"))
           End Get
           Set(ByVal Value As DateTime)
               Me.SetDateTime(Me.GetField(fields.DtCad_ContMat, "DtCad_ContMat"), Value)
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  UsrAlt_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [UsrAlt_ContMat]() As String
           Get
               ' Varchar column of up to 8 characters, treated as nullable.
               Return Me.GetString(Me.GetField(fields.UsrAlt_ContMat, "UsrAlt_ContMat"))
           End Get
           Set(ByVal Value As String)
               Me.SetString(Me.GetField(fields.UsrAlt_ContMat, "UsrAlt_ContMat"), Value)
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  DtAlt_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [DtAlt_ContMat]() As DateTime 
           Get
               ' DateTime column, treated as nullable.
               Return Me.GetDateTime(Me.GetField(fields.DtAlt_ContMat, "DtAlt_ContMat"))
           End Get
           Set(ByVal Value As DateTime)
               Me.SetDateTime(Me.GetField(fields.DtAlt_ContMat, "DtAlt_ContMat"), Value)
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  UsrCad_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [UsrCad_ContMat]() As String
           Get
               ' Varchar column of up to 8 characters, treated as nullable.
               Return Me.GetString(Me.GetField(fields.UsrCad_ContMat, "UsrCad_ContMat"))
           End Get
           Set(ByVal Value As String)
               Me.SetString(Me.GetField(fields.UsrCad_ContMat, "UsrCad_ContMat"), Value)
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  CodResp_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [CodResp_ContMat]() As Integer
           Get
               ' Int column, treated as nullable.
               Return Me.GetInteger(Me.GetField(fields.CodResp_ContMat, "CodResp_ContMat"))
           End Get
           Set(ByVal Value As Integer)
               Me.SetInteger(Me.GetField(fields.CodResp_ContMat, "CodResp_ContMat"), Value)
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  Emp_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [Emp_ContMat]() As Int16
           Get
               ' SmallInt key column surfaced as Int16. LoadByPrimaryKey takes the same value as
               ' Short, which is the same type.
               Return Me.GetShort(Me.GetField(fields.Emp_ContMat, "Emp_ContMat"))
           End Get
           Set(ByVal Value As Int16)
               Me.SetShort(Me.GetField(fields.Emp_ContMat, "Emp_ContMat"), Value)
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  Anexos_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [Anexos_ContMat]() As Byte
           Get
               ' TinyInt column as Byte, treated as nullable.
               Return Me.GetByte(Me.GetField(fields.Anexos_ContMat, "Anexos_ContMat"))
           End Get
           Set(ByVal Value As Byte)
               Me.SetByte(Me.GetField(fields.Anexos_ContMat, "Anexos_ContMat"), Value)
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  TipoOrigem_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [TipoOrigem_ContMat]() As Byte
           Get
               ' TinyInt column as Byte, copied without a null check by AddNew(Info) and
               ' GetInfoData.
               Return Me.GetByte(Me.GetField(fields.TipoOrigem_ContMat, "TipoOrigem_ContMat"))
           End Get
           Set(ByVal Value As Byte)
               Me.SetByte(Me.GetField(fields.TipoOrigem_ContMat, "TipoOrigem_ContMat"), Value)
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  Origem_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [Origem_ContMat]() As String
           Get
               ' Varchar column of up to 100 characters, treated as nullable.
               Return Me.GetString(Me.GetField(fields.Origem_ContMat, "Origem_ContMat"))
           End Get
           Set(ByVal Value As String)
               Me.SetString(Me.GetField(fields.Origem_ContMat, "Origem_ContMat"), Value)
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  Entregue_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [Entregue_ContMat]() As Boolean 
           Get
               ' Bit column surfaced as Boolean, copied without a null check by AddNew(Info) and
               ' GetInfoData.
               Return Me.GetBoolean(Me.GetField(fields.Entregue_ContMat, "Entregue_ContMat"))
           End Get
           Set(ByVal Value As Boolean)
               Me.SetBoolean(Me.GetField(fields.Entregue_ContMat, "Entregue_ContMat"), Value)
           End Set
       End Property

#End Region	

#Region "String Property Declarations"

	' --------------------------------------------------------------------------------
	'  Num_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [s_Num_ContMat]() As String
           Get
               ' A null column yields String.Empty without calling the converter. Otherwise
               ' GetIntegerAsString formats the stored value from the same Field slot the typed
               ' property uses.
               If Me.IsColumnNull("Num_ContMat") Then
				Return String.Empty
               Else
				Return Me.GetIntegerAsString(Me.GetField(fields.Num_ContMat, "Num_ContMat"))
               End If
           End Get
           Set(ByVal Value As String)
               ' VB string = treats Nothing as equal to String.Empty, so both set the column to
               ' null. Any other text goes through SetIntegerAsString and then the typed setter;
               ' for example, "42" is converted and written via Num_ContMat.
               If String.Empty = Value Then
			    Me.SetColumnNull("Num_ContMat")
               Else
                   Me.Num_ContMat = Me.SetIntegerAsString(Value)
               End If
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  ResRec_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [s_ResRec_ContMat]() As String
           Get
               ' Reading returns String.Empty for null, and writing String.Empty stores null, so
               ' through this property an empty text value is always held as a null column.
               If Me.IsColumnNull("ResRec_ContMat") Then
				Return String.Empty
               Else
				Return Me.GetStringAsString(Me.GetField(fields.ResRec_ContMat, "ResRec_ContMat"))
               End If
           End Get
           Set(ByVal Value As String)
               ' The value is passed through SetStringAsString before reaching the typed setter,
               ' the same path every s_ setter uses.
               If String.Empty = Value Then
			    Me.SetColumnNull("ResRec_ContMat")
               Else
                   Me.ResRec_ContMat = Me.SetStringAsString(Value)
               End If
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  Cod_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [s_Cod_ContMat]() As String
           Get
               ' Same null-to-empty rule for a key column. Reading it never throws for a null,
               ' whereas the typed Cod_ContMat getter is called only when the column is not null.
               If Me.IsColumnNull("Cod_ContMat") Then
				Return String.Empty
               Else
				Return Me.GetStringAsString(Me.GetField(fields.Cod_ContMat, "Cod_ContMat"))
               End If
           End Get
           Set(ByVal Value As String)
               ' Writing String.Empty here nulls a key column of the current row.
               If String.Empty = Value Then
			    Me.SetColumnNull("Cod_ContMat")
               Else
                   Me.Cod_ContMat = Me.SetStringAsString(Value)
               End If
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  Obra_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [s_Obra_ContMat]() As String
           Get
               ' Key column string view with the same null-to-empty mapping as Cod_ContMat.
               If Me.IsColumnNull("Obra_ContMat") Then
				Return String.Empty
               Else
				Return Me.GetStringAsString(Me.GetField(fields.Obra_ContMat, "Obra_ContMat"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
			    Me.SetColumnNull("Obra_ContMat")
               Else
                   Me.Obra_ContMat = Me.SetStringAsString(Value)
               End If
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  CodFornecedor_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [s_CodFornecedor_ContMat]() As String
           Get
               If Me.IsColumnNull("CodFornecedor_ContMat") Then
				Return String.Empty
               Else
				' Formats the supplier column with GetIntegerAsString, the same helper
				' s_Num_ContMat uses.
				Return Me.GetIntegerAsString(Me.GetField(fields.CodFornecedor_ContMat, "CodFornecedor_ContMat"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
			    Me.SetColumnNull("CodFornecedor_ContMat")
               Else
                   ' Text that SetIntegerAsString cannot convert fails inside that helper, before
                   ' the column is written.
                   Me.CodFornecedor_ContMat = Me.SetIntegerAsString(Value)
               End If
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  Aprovado_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [s_Aprovado_ContMat]() As String
           Get
               If Me.IsColumnNull("Aprovado_ContMat") Then
				Return String.Empty
               Else
				' Byte column formatted with GetByteAsString.
				Return Me.GetByteAsString(Me.GetField(fields.Aprovado_ContMat, "Aprovado_ContMat"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
			    Me.SetColumnNull("Aprovado_ContMat")
               Else
                   ' Converted text goes through SetByteAsString and the Byte setter; out-of-range
                   ' handling is left to that helper.
                   Me.Aprovado_ContMat = Me.SetByteAsString(Value)
               End If
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  NotaFiscal_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [s_NotaFiscal_ContMat]() As String
           Get
               If Me.IsColumnNull("NotaFiscal_ContMat") Then
				Return String.Empty
               Else
				Return Me.GetStringAsString(Me.GetField(fields.NotaFiscal_ContMat, "NotaFiscal_ContMat"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
			    Me.SetColumnNull("NotaFiscal_ContMat")
               Else
                   Me.NotaFiscal_ContMat = Me.SetStringAsString(Value)
               End If
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  DtRegistro_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [s_DtRegistro_ContMat]() As String
           Get
               If Me.IsColumnNull("DtRegistro_ContMat") Then
				Return String.Empty
               Else
				' DateTime formatting is left to GetDateTimeAsString, so the text shape depends on
				' that helper.
				Return Me.GetDateTimeAsString(Me.GetField(fields.DtRegistro_ContMat, "DtRegistro_ContMat"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
			    Me.SetColumnNull("DtRegistro_ContMat")
               Else
                   ' Parsing is left to SetDateTimeAsString; only String.Empty or Nothing produces
                   ' a null.
                   Me.DtRegistro_ContMat = Me.SetDateTimeAsString(Value)
               End If
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  IdenTLocal_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [s_IdenTLocal_ContMat]() As String
           Get
               If Me.IsColumnNull("IdenTLocal_ContMat") Then
				Return String.Empty
               Else
				Return Me.GetStringAsString(Me.GetField(fields.IdenTLocal_ContMat, "IdenTLocal_ContMat"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
			    Me.SetColumnNull("IdenTLocal_ContMat")
               Else
                   Me.IdenTLocal_ContMat = Me.SetStringAsString(Value)
               End If
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  DtCad_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [s_DtCad_ContMat]() As String
           Get
               If Me.IsColumnNull("DtCad_ContMat") Then
				Return String.Empty
               Else
				' Same DateTime string conversion as s_DtRegistro_ContMat.
				Return Me.GetDateTimeAsString(Me.GetField(fields.DtCad_ContMat, "DtCad_ContMat"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
			    Me.SetColumnNull("DtCad_ContMat")
               Else
                   Me.DtCad_ContMat = Me.SetDateTimeAsString(Value)
               End If
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  UsrAlt_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [s_UsrAlt_ContMat]() As String
           Get
               If Me.IsColumnNull("UsrAlt_ContMat") Then
				Return String.Empty
               Else
				Return Me.GetStringAsString(Me.GetField(fields.UsrAlt_ContMat, "UsrAlt_ContMat"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
			    Me.SetColumnNull("UsrAlt_ContMat")
               Else
                   Me.UsrAlt_ContMat = Me.SetStringAsString(Value)
               End If
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  DtAlt_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [s_DtAlt_ContMat]() As String
           Get
               If Me.IsColumnNull("DtAlt_ContMat") Then
				Return String.Empty
               Else
				' Same DateTime string conversion pair as the other date columns.
				Return Me.GetDateTimeAsString(Me.GetField(fields.DtAlt_ContMat, "DtAlt_ContMat"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
			    Me.SetColumnNull("DtAlt_ContMat")
               Else
                   Me.DtAlt_ContMat = Me.SetDateTimeAsString(Value)
               End If
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  UsrCad_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [s_UsrCad_ContMat]() As String
           Get
               If Me.IsColumnNull("UsrCad_ContMat") Then
				Return String.Empty
               Else
				Return Me.GetStringAsString(Me.GetField(fields.UsrCad_ContMat, "UsrCad_ContMat"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
			    Me.SetColumnNull("UsrCad_ContMat")
               Else
                   Me.UsrCad_ContMat = Me.SetStringAsString(Value)
               End If
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  CodResp_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [s_CodResp_ContMat]() As String
           Get
               If Me.IsColumnNull("CodResp_ContMat") Then
				Return String.Empty
               Else
				' Integer string view, using the same converter pair as s_CodFornecedor_ContMat.
				Return Me.GetIntegerAsString(Me.GetField(fields.CodResp_ContMat, "CodResp_ContMat"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
			    Me.SetColumnNull("CodResp_ContMat")
               Else
                   Me.CodResp_ContMat = Me.SetIntegerAsString(Value)
               End If
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  Emp_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [s_Emp_ContMat]() As String
           Get
               If Me.IsColumnNull("Emp_ContMat") Then
				Return String.Empty
               Else
				' Key column formatted with GetShortAsString to match its Int16 type.
				Return Me.GetShortAsString(Me.GetField(fields.Emp_ContMat, "Emp_ContMat"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
			    Me.SetColumnNull("Emp_ContMat")
               Else
                   ' SetShortAsString converts the text before the Int16 key setter runs.
                   Me.Emp_ContMat = Me.SetShortAsString(Value)
               End If
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  Anexos_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [s_Anexos_ContMat]() As String
           Get
               If Me.IsColumnNull("Anexos_ContMat") Then
				Return String.Empty
               Else
				Return Me.GetByteAsString(Me.GetField(fields.Anexos_ContMat, "Anexos_ContMat"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
			    Me.SetColumnNull("Anexos_ContMat")
               Else
                   Me.Anexos_ContMat = Me.SetByteAsString(Value)
               End If
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  TipoOrigem_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [s_TipoOrigem_ContMat]() As String
           Get
               If Me.IsColumnNull("TipoOrigem_ContMat") Then
				Return String.Empty
               Else
				' Byte string view for TipoOrigem_ContMat. Its null state shows up here even
				' though AddNew(Info) never sets it to null.
				Return Me.GetByteAsString(Me.GetField(fields.TipoOrigem_ContMat, "TipoOrigem_ContMat"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
			    Me.SetColumnNull("TipoOrigem_ContMat")
               Else
                   Me.TipoOrigem_ContMat = Me.SetByteAsString(Value)
               End If
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  Origem_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [s_Origem_ContMat]() As String
           Get
               If Me.IsColumnNull("Origem_ContMat") Then
				Return String.Empty
               Else
				Return Me.GetStringAsString(Me.GetField(fields.Origem_ContMat, "Origem_ContMat"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
			    Me.SetColumnNull("Origem_ContMat")
               Else
                   Me.Origem_ContMat = Me.SetStringAsString(Value)
               End If
           End Set
       End Property
       
	' --------------------------------------------------------------------------------
	'  Entregue_ContMat
	' --------------------------------------------------------------------------------

	Public Overridable Property [s_Entregue_ContMat]() As String
           Get
               If Me.IsColumnNull("Entregue_ContMat") Then
				Return String.Empty
               Else
				' Boolean column formatted with GetBooleanAsString; the text form depends on that
				' helper.
				Return Me.GetBooleanAsString(Me.GetField(fields.Entregue_ContMat, "Entregue_ContMat"))
               End If
           End Get
           Set(ByVal Value As String)
               If String.Empty = Value Then
			    Me.SetColumnNull("Entregue_ContMat")
               Else
                   ' Text other than empty is converted by SetBooleanAsString before the Boolean
                   ' setter.
                   Me.Entregue_ContMat = Me.SetBooleanAsString(Value)
               End If
           End Set
       End Property
       

#End Region	

	
	''' <summary>
       ''' Direct access to the WhereParameters for the entity for easier access in the application
       ''' </summary>
       Public ReadOnly Property Where() As WhereClause
           Get
               ' Created once per entity and bound to it, so every condition added through Where
               ' lands in this entity's Query.
               If Me._whereClause Is Nothing Then
                   Me._whereClause = New WhereClause(Me)
               End If
               Return Me._whereClause
           End Get
       End Property

       ''' <summary>
       ''' Direct access to the AggregateParameters for the entity for easier access in the application
       ''' </summary>
       Public ReadOnly Property Aggregate() As AggregateClause
           Get
               ' Created once per entity and bound to it, just like Where.
               If Me._aggregateClause Is Nothing Then
                   Me._aggregateClause = New AggregateClause(Me)
               End If
               Return Me._aggregateClause
           End Get
       End Property

	''' <summary>
       ''' Builds the parameterized INSERT command
       ''' </summary>
       Protected Overrides function GetInsertCommand() As Command

		' The command type is plain text, and the values are bound positionally through ? markers.
		Dim cmd As Command = New CommandClass
		Dim sqlCampos As New System.Text.StringBuilder
		Dim sqlValores As New System.Text.StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText
		' The 19 parameters are appended in CreateParameters order, and the loop below follows the
		' same order.
		CreateParameters(cmd)

		Dim param As Parameter
		' For each parameter, the name without @ is wrapped in brackets and a matching ? is
		' emitted, so the Nth column pairs with the Nth placeholder. For the first two parameters
		' the text starts "[Num_ContMat],[ResRec_ContMat]," and "?,?,".
		For Each param In cmd.Parameters
			sqlCampos.Append("[")
			sqlCampos.Append(param.Name.Replace("@", ""))
			sqlCampos.Append("],")
			sqlValores.Append("?,")
		Next	
		
		' ToString(0, Length - 1) drops the trailing comma from each builder; for example
		' "[A],[B]," becomes "[A],[B]" and "?,?," becomes "?,?".
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlCampos.ToString(0,sqlCampos.Length - 1), sqlValores.ToString(0,sqlValores.Length - 1))
		
		Return cmd
	End function
	
	''' <summary>
       ''' Builds the parameterized UPDATE command
       ''' </summary>
       Protected Overrides function GetUpdateCommand() As Command

		Dim cmd As Command = New CommandClass
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' GetSQLUpdate builds the statement from the same 19-parameter collection used for INSERT.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As Command

		Dim sqlCampos As New System.Text.StringBuilder
		Dim cmd As Command = New CommandClass
			
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Only the four key parameters are appended, in the same Num, Cod, Obra, Emp order
		' LoadByPrimaryKey uses for its declarations.
		cmd.Parameters.Append(_RegistroControleMaterial.Parameters.Num_ContMat)
		cmd.Parameters.Append(_RegistroControleMaterial.Parameters.Cod_ContMat)
		cmd.Parameters.Append(_RegistroControleMaterial.Parameters.Obra_ContMat)
		cmd.Parameters.Append(_RegistroControleMaterial.Parameters.Emp_ContMat)
		' The command text starts as the declaration prefix generated from the command's
		' parameters, and the DELETE is appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The WHERE condition comes from GetWherePrimaryKey, the same source LoadByPrimaryKey
		' uses.
		cmd.CommandText = cmd.CommandText + "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		
		Return cmd
	End Function

#Region "WhereClause"

   ''' <summary>
   ''' Builds equality WHERE conditions for one entity. The tear-off properties create and register
   ''' a new condition on every read, while the column properties of this class cache the first one,
   ''' so Where.Cod_ContMat read twice yields one condition until WhereClauseReset.
   ''' </summary>
   <ComVisible(False)>
	Public Class WhereClause

	 #Region "TearOff's"

       <ComVisible(False)>
		Public class TearOffWhereParameter

           ''' <summary>
           ''' Back-reference used to reach the owning clause's entity and its Query.
           ''' </summary>
           Private _clause as WhereClause

           Public Sub New(ByVal clause As WhereClause)
               Me._clause = clause
           End Sub
		
		Public ReadOnly Property [Num_ContMat]() As WhereParameter
			Get
				' Each read constructs a new Equal condition from the column name and a fresh
				' Parameter and adds it to the entity's Query under QuerySource. Reading this
				' tear-off twice therefore registers two conditions.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ContMat, Parameters.Num_ContMat, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property [ResRec_ContMat]() As WhereParameter
			Get
				' Same pattern as the other tear-offs: a new condition, registered on every read.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.ResRec_ContMat, Parameters.ResRec_ContMat, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property [Cod_ContMat]() As WhereParameter
			Get
				' A key-column condition, built the same way as every other tear-off condition.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_ContMat, Parameters.Cod_ContMat, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property [Obra_ContMat]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ContMat, Parameters.Obra_ContMat, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property [CodFornecedor_ContMat]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodFornecedor_ContMat, Parameters.CodFornecedor_ContMat, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property [Aprovado_ContMat]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Aprovado_ContMat, Parameters.Aprovado_ContMat, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property [NotaFiscal_ContMat]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NotaFiscal_ContMat, Parameters.NotaFiscal_ContMat, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property [DtRegistro_ContMat]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DtRegistro_ContMat, Parameters.DtRegistro_ContMat, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property [IdenTLocal_ContMat]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.IdenTLocal_ContMat, Parameters.IdenTLocal_ContMat, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property [DtCad_ContMat]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DtCad_ContMat, Parameters.DtCad_ContMat, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property [UsrAlt_ContMat]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_ContMat, Parameters.UsrAlt_ContMat, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property [DtAlt_ContMat]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAlt_ContMat, Parameters.DtAlt_ContMat, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property [UsrCad_ContMat]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ContMat, Parameters.UsrCad_ContMat, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property [CodResp_ContMat]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodResp_ContMat, Parameters.CodResp_ContMat, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property [Emp_ContMat]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Emp_ContMat, Parameters.Emp_ContMat, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property [Anexos_ContMat]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_ContMat, Parameters.Anexos_ContMat, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property [TipoOrigem_ContMat]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoOrigem_ContMat, Parameters.TipoOrigem_ContMat, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property [Origem_ContMat]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_ContMat, Parameters.Origem_ContMat, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
				Return where
			End Get
		End Property
		
		Public ReadOnly Property [Entregue_ContMat]() As WhereParameter
			Get
				' The last tear-off; there is one per column, and each is registered on read.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Entregue_ContMat, Parameters.Entregue_ContMat, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
				Return where
			End Get
		End Property
		
       End Class
	#End Region	

	''' <summary>
	''' Caches the tear-off result, so only the first read registers a condition on Query. Later
	''' reads return and modify the same condition object.
	''' </summary>
	Public ReadOnly Property [Num_ContMat]() As WhereParameter 
           Get
               If _Num_ContMat_W Is Nothing Then
                   _Num_ContMat_W = TearOff.[Num_ContMat]
               End If
               Return _Num_ContMat_W
           End Get
       End Property
	
	Public ReadOnly Property [ResRec_ContMat]() As WhereParameter 
           Get
               If _ResRec_ContMat_W Is Nothing Then
                   _ResRec_ContMat_W = TearOff.[ResRec_ContMat]
               End If
               Return _ResRec_ContMat_W
           End Get
       End Property
	
	''' <summary>
	''' Cached like Num_ContMat: one registered condition per column until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property [Cod_ContMat]() As WhereParameter 
           Get
               If _Cod_ContMat_W Is Nothing Then
                   _Cod_ContMat_W = TearOff.[Cod_ContMat]
               End If
               Return _Cod_ContMat_W
           End Get
       End Property
	
	Public ReadOnly Property [Obra_ContMat]() As WhereParameter 
           Get
               If _Obra_ContMat_W Is Nothing Then
                   _Obra_ContMat_W = TearOff.[Obra_ContMat]
               End If
               Return _Obra_ContMat_W
           End Get
       End Property
	
	Public ReadOnly Property [CodFornecedor_ContMat]() As WhereParameter 
           Get
               If _CodFornecedor_ContMat_W Is Nothing Then
                   _CodFornecedor_ContMat_W = TearOff.[CodFornecedor_ContMat]
               End If
               Return _CodFornecedor_ContMat_W
           End Get
       End Property
	
	Public ReadOnly Property [Aprovado_ContMat]() As WhereParameter 
           Get
               If _Aprovado_ContMat_W Is Nothing Then
                   _Aprovado_ContMat_W = TearOff.[Aprovado_ContMat]
               End If
               Return _Aprovado_ContMat_W
           End Get
       End Property
	
	Public ReadOnly Property [NotaFiscal_ContMat]() As WhereParameter 
           Get
               If _NotaFiscal_ContMat_W Is Nothing Then
                   _NotaFiscal_ContMat_W = TearOff.[NotaFiscal_ContMat]
               End If
               Return _NotaFiscal_ContMat_W
           End Get
       End Property
	
	Public ReadOnly Property [DtRegistro_ContMat]() As WhereParameter 
           Get
               If _DtRegistro_ContMat_W Is Nothing Then
                   _DtRegistro_ContMat_W = TearOff.[DtRegistro_ContMat]
               End If
               Return _DtRegistro_ContMat_W
           End Get
       End Property
	
	Public ReadOnly Property [IdenTLocal_ContMat]() As WhereParameter 
           Get
               If _IdenTLocal_ContMat_W Is Nothing Then
                   _IdenTLocal_ContMat_W = TearOff.[IdenTLocal_ContMat]
               End If
               Return _IdenTLocal_ContMat_W
           End Get
       End Property
	
	Public ReadOnly Property [DtCad_ContMat]() As WhereParameter 
           Get
               If _DtCad_ContMat_W Is Nothing Then
                   _DtCad_ContMat_W = TearOff.[DtCad_ContMat]
               End If
               Return _DtCad_ContMat_W
           End Get
       End Property
	
	Public ReadOnly Property [UsrAlt_ContMat]() As WhereParameter 
           Get
               If _UsrAlt_ContMat_W Is Nothing Then
                   _UsrAlt_ContMat_W = TearOff.[UsrAlt_ContMat]
               End If
               Return _UsrAlt_ContMat_W
           End Get
       End Property
	
	Public ReadOnly Property [DtAlt_ContMat]() As WhereParameter 
           Get
               If _DtAlt_ContMat_W Is Nothing Then
                   _DtAlt_ContMat_W = TearOff.[DtAlt_ContMat]
               End If
               Return _DtAlt_ContMat_W
           End Get
       End Property
	
	Public ReadOnly Property [UsrCad_ContMat]() As WhereParameter 
           Get
               If _UsrCad_ContMat_W Is Nothing Then
                   _UsrCad_ContMat_W = TearOff.[UsrCad_ContMat]
               End If
               Return _UsrCad_ContMat_W
           End Get
       End Property
	
	Public ReadOnly Property [CodResp_ContMat]() As WhereParameter 
           Get
               If _CodResp_ContMat_W Is Nothing Then
                   _CodResp_ContMat_W = TearOff.[CodResp_ContMat]
               End If
               Return _CodResp_ContMat_W
           End Get
       End Property
	
	Public ReadOnly Property [Emp_ContMat]() As WhereParameter 
           Get
               If _Emp_ContMat_W Is Nothing Then
                   _Emp_ContMat_W = TearOff.[Emp_ContMat]
               End If
               Return _Emp_ContMat_W
           End Get
       End Property
	
	Public ReadOnly Property [Anexos_ContMat]() As WhereParameter 
           Get
               If _Anexos_ContMat_W Is Nothing Then
                   _Anexos_ContMat_W = TearOff.[Anexos_ContMat]
               End If
               Return _Anexos_ContMat_W
           End Get
       End Property
	
	Public ReadOnly Property [TipoOrigem_ContMat]() As WhereParameter 
           Get
               If _TipoOrigem_ContMat_W Is Nothing Then
                   _TipoOrigem_ContMat_W = TearOff.[TipoOrigem_ContMat]
               End If
               Return _TipoOrigem_ContMat_W
           End Get
       End Property
	
	Public ReadOnly Property [Origem_ContMat]() As WhereParameter 
           Get
               If _Origem_ContMat_W Is Nothing Then
                   _Origem_ContMat_W = TearOff.[Origem_ContMat]
               End If
               Return _Origem_ContMat_W
           End Get
       End Property
	
	Public ReadOnly Property [Entregue_ContMat]() As WhereParameter 
           Get
               If _Entregue_ContMat_W Is Nothing Then
                   _Entregue_ContMat_W = TearOff.[Entregue_ContMat]
               End If
               Return _Entregue_ContMat_W
           End Get
       End Property
	
	''' <summary>
	''' Clears every cached condition and then flushes Query. The next read of a column property
	''' then creates and registers a new condition; clearing only the cache would leave the old
	''' conditions in Query.
	''' </summary>
	Public Sub WhereClauseReset()
			
			_Num_ContMat_W = Nothing
			_ResRec_ContMat_W = Nothing
			_Cod_ContMat_W = Nothing
			_Obra_ContMat_W = Nothing
			_CodFornecedor_ContMat_W = Nothing
			_Aprovado_ContMat_W = Nothing
			_NotaFiscal_ContMat_W = Nothing
			_DtRegistro_ContMat_W = Nothing
			_IdenTLocal_ContMat_W = Nothing
			_DtCad_ContMat_W = Nothing
			_UsrAlt_ContMat_W = Nothing
			_DtAlt_ContMat_W = Nothing
			_UsrCad_ContMat_W = Nothing
			_CodResp_ContMat_W = Nothing
			_Emp_ContMat_W = Nothing
			_Anexos_ContMat_W = Nothing
			_TipoOrigem_ContMat_W = Nothing
			_Origem_ContMat_W = Nothing
			_Entregue_ContMat_W = Nothing
			Me._entity.Query.FlushWhereParameters()
		
	End Sub

	''' <summary>
	''' One cache slot per column, filled on first read and cleared by WhereClauseReset.
	''' </summary>
	Private _Num_ContMat_W As WhereParameter = Nothing
	Private _ResRec_ContMat_W As WhereParameter = Nothing
	Private _Cod_ContMat_W As WhereParameter = Nothing
	Private _Obra_ContMat_W As WhereParameter = Nothing
	Private _CodFornecedor_ContMat_W As WhereParameter = Nothing
	Private _Aprovado_ContMat_W As WhereParameter = Nothing
	Private _NotaFiscal_ContMat_W As WhereParameter = Nothing
	Private _DtRegistro_ContMat_W As WhereParameter = Nothing
	Private _IdenTLocal_ContMat_W As WhereParameter = Nothing
	Private _DtCad_ContMat_W As WhereParameter = Nothing
	Private _UsrAlt_ContMat_W As WhereParameter = Nothing
	Private _DtAlt_ContMat_W As WhereParameter = Nothing
	Private _UsrCad_ContMat_W As WhereParameter = Nothing
	Private _CodResp_ContMat_W As WhereParameter = Nothing
	Private _Emp_ContMat_W As WhereParameter = Nothing
	Private _Anexos_ContMat_W As WhereParameter = Nothing
	Private _TipoOrigem_ContMat_W As WhereParameter = Nothing
	Private _Origem_ContMat_W As WhereParameter = Nothing
	Private _Entregue_ContMat_W As WhereParameter = Nothing
	
	''' <summary>
	''' The owning entity, whose Query and QuerySource every condition is added to.
	''' </summary>
	Private _entity As BusinessEntity
    Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub
       
	''' <summary>
	''' Created once, on the first TearOff read, and bound to this clause.
	''' </summary>
	Private _tearOff As TearOffWhereParameter
	Public ReadOnly Property TearOff() As TearOffWhereParameter
	 Get
	  if _tearOff Is Nothing then
	   _tearOff = new TearOffWhereParameter(Me)
	  end if

	  return _tearOff
	 End Get
	End Property

	End Class	

#End Region	

#Region "AggregateParameter"
   
''' <summary>
''' Aggregate counterpart of WhereClause: tear-offs add a new AggregateParameter on each read, the
''' column properties cache the first, and AggregateClauseReset clears both the cache and Query.
''' </summary>
<ComVisible(False)>
	Public Class AggregateClause

	 #Region "AggregateParameter TearOff's"
	<ComVisible(False)>
       Public class TearOffAggregateParameter

           ''' <summary>
           ''' Back-reference through which tear-offs reach the entity's Query.
           ''' </summary>
           Private _clause as AggregateClause

           Public Sub New(ByVal clause As AggregateClause)
               Me._clause = clause
           End Sub

		Public ReadOnly Property [Num_ContMat]() As AggregateParameter
			Get
				' Unlike the WHERE tear-offs, no QuerySource is passed; only the parameter itself
				' goes to AddAggregateParameter.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ContMat, Parameters.Num_ContMat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ResRec_ContMat]() As AggregateParameter
			Get
				' Same pattern: a new aggregate parameter, registered on every read.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ResRec_ContMat, Parameters.ResRec_ContMat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [Cod_ContMat]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_ContMat, Parameters.Cod_ContMat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [Obra_ContMat]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ContMat, Parameters.Obra_ContMat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [CodFornecedor_ContMat]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodFornecedor_ContMat, Parameters.CodFornecedor_ContMat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [Aprovado_ContMat]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Aprovado_ContMat, Parameters.Aprovado_ContMat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [NotaFiscal_ContMat]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NotaFiscal_ContMat, Parameters.NotaFiscal_ContMat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [DtRegistro_ContMat]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtRegistro_ContMat, Parameters.DtRegistro_ContMat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [IdenTLocal_ContMat]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdenTLocal_ContMat, Parameters.IdenTLocal_ContMat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [DtCad_ContMat]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtCad_ContMat, Parameters.DtCad_ContMat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [UsrAlt_ContMat]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_ContMat, Parameters.UsrAlt_ContMat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [DtAlt_ContMat]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAlt_ContMat, Parameters.DtAlt_ContMat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [UsrCad_ContMat]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ContMat, Parameters.UsrCad_ContMat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [CodResp_ContMat]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodResp_ContMat, Parameters.CodResp_ContMat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [Emp_ContMat]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Emp_ContMat, Parameters.Emp_ContMat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [Anexos_ContMat]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_ContMat, Parameters.Anexos_ContMat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [TipoOrigem_ContMat]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoOrigem_ContMat, Parameters.TipoOrigem_ContMat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [Origem_ContMat]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_ContMat, Parameters.Origem_ContMat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [Entregue_ContMat]() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Entregue_ContMat, Parameters.Entregue_ContMat)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

       End Class
	#End Region	

	''' <summary>
	''' Returns the cached parameter after the first read, so one aggregate is registered per column
	''' until the reset.
	''' </summary>
	Public ReadOnly Property [Num_ContMat]() As AggregateParameter 
           Get
               If _Num_ContMat_W Is Nothing Then
                   _Num_ContMat_W = TearOff.[Num_ContMat]
               End If
               Return _Num_ContMat_W
           End Get
       End Property

	Public ReadOnly Property [ResRec_ContMat]() As AggregateParameter 
           Get
               If _ResRec_ContMat_W Is Nothing Then
                   _ResRec_ContMat_W = TearOff.[ResRec_ContMat]
               End If
               Return _ResRec_ContMat_W
           End Get
       End Property

	Public ReadOnly Property [Cod_ContMat]() As AggregateParameter 
           Get
               If _Cod_ContMat_W Is Nothing Then
                   _Cod_ContMat_W = TearOff.[Cod_ContMat]
               End If
               Return _Cod_ContMat_W
           End Get
       End Property

	Public ReadOnly Property [Obra_ContMat]() As AggregateParameter 
           Get
               If _Obra_ContMat_W Is Nothing Then
                   _Obra_ContMat_W = TearOff.[Obra_ContMat]
               End If
               Return _Obra_ContMat_W
           End Get
       End Property

	Public ReadOnly Property [CodFornecedor_ContMat]() As AggregateParameter 
           Get
               If _CodFornecedor_ContMat_W Is Nothing Then
                   _CodFornecedor_ContMat_W = TearOff.[CodFornecedor_ContMat]
               End If
               Return _CodFornecedor_ContMat_W
           End Get
       End Property

	Public ReadOnly Property [Aprovado_ContMat]() As AggregateParameter 
           Get
               If _Aprovado_ContMat_W Is Nothing Then
                   _Aprovado_ContMat_W = TearOff.[Aprovado_ContMat]
               End If
               Return _Aprovado_ContMat_W
           End Get
       End Property

	Public ReadOnly Property [NotaFiscal_ContMat]() As AggregateParameter 
           Get
               If _NotaFiscal_ContMat_W Is Nothing Then
                   _NotaFiscal_ContMat_W = TearOff.[NotaFiscal_ContMat]
               End If
               Return _NotaFiscal_ContMat_W
           End Get
       End Property

	Public ReadOnly Property [DtRegistro_ContMat]() As AggregateParameter 
           Get
               If _DtRegistro_ContMat_W Is Nothing Then
                   _DtRegistro_ContMat_W = TearOff.[DtRegistro_ContMat]
               End If
               Return _DtRegistro_ContMat_W
           End Get
       End Property

	Public ReadOnly Property [IdenTLocal_ContMat]() As AggregateParameter 
           Get
               If _IdenTLocal_ContMat_W Is Nothing Then
                   _IdenTLocal_ContMat_W = TearOff.[IdenTLocal_ContMat]
               End If
               Return _IdenTLocal_ContMat_W
           End Get
       End Property

	Public ReadOnly Property [DtCad_ContMat]() As AggregateParameter 
           Get
               If _DtCad_ContMat_W Is Nothing Then
                   _DtCad_ContMat_W = TearOff.[DtCad_ContMat]
               End If
               Return _DtCad_ContMat_W
           End Get
       End Property

	Public ReadOnly Property [UsrAlt_ContMat]() As AggregateParameter 
           Get
               If _UsrAlt_ContMat_W Is Nothing Then
                   _UsrAlt_ContMat_W = TearOff.[UsrAlt_ContMat]
               End If
               Return _UsrAlt_ContMat_W
           End Get
       End Property

	Public ReadOnly Property [DtAlt_ContMat]() As AggregateParameter 
           Get
               If _DtAlt_ContMat_W Is Nothing Then
                   _DtAlt_ContMat_W = TearOff.[DtAlt_ContMat]
               End If
               Return _DtAlt_ContMat_W
           End Get
       End Property

	Public ReadOnly Property [UsrCad_ContMat]() As AggregateParameter 
           Get
               If _UsrCad_ContMat_W Is Nothing Then
                   _UsrCad_ContMat_W = TearOff.[UsrCad_ContMat]
               End If
               Return _UsrCad_ContMat_W
           End Get
       End Property

	Public ReadOnly Property [CodResp_ContMat]() As AggregateParameter 
           Get
               If _CodResp_ContMat_W Is Nothing Then
                   _CodResp_ContMat_W = TearOff.[CodResp_ContMat]
               End If
               Return _CodResp_ContMat_W
           End Get
       End Property

	Public ReadOnly Property [Emp_ContMat]() As AggregateParameter 
           Get
               If _Emp_ContMat_W Is Nothing Then
                   _Emp_ContMat_W = TearOff.[Emp_ContMat]
               End If
               Return _Emp_ContMat_W
           End Get
       End Property

	Public ReadOnly Property [Anexos_ContMat]() As AggregateParameter 
           Get
               If _Anexos_ContMat_W Is Nothing Then
                   _Anexos_ContMat_W = TearOff.[Anexos_ContMat]
               End If
               Return _Anexos_ContMat_W
           End Get
       End Property

	Public ReadOnly Property [TipoOrigem_ContMat]() As AggregateParameter 
           Get
               If _TipoOrigem_ContMat_W Is Nothing Then
                   _TipoOrigem_ContMat_W = TearOff.[TipoOrigem_ContMat]
               End If
               Return _TipoOrigem_ContMat_W
           End Get
       End Property

	Public ReadOnly Property [Origem_ContMat]() As AggregateParameter 
           Get
               If _Origem_ContMat_W Is Nothing Then
                   _Origem_ContMat_W = TearOff.[Origem_ContMat]
               End If
               Return _Origem_ContMat_W
           End Get
       End Property

	Public ReadOnly Property [Entregue_ContMat]() As AggregateParameter 
           Get
               If _Entregue_ContMat_W Is Nothing Then
                   _Entregue_ContMat_W = TearOff.[Entregue_ContMat]
               End If
               Return _Entregue_ContMat_W
           End Get
       End Property


	''' <summary>
	''' Nulls every cached aggregate parameter and then flushes Query's aggregate list, keeping the
	''' cache and Query in step.
	''' </summary>
	Public Sub AggregateClauseReset()
	
			_Num_ContMat_W = Nothing
			_ResRec_ContMat_W = Nothing
			_Cod_ContMat_W = Nothing
			_Obra_ContMat_W = Nothing
			_CodFornecedor_ContMat_W = Nothing
			_Aprovado_ContMat_W = Nothing
			_NotaFiscal_ContMat_W = Nothing
			_DtRegistro_ContMat_W = Nothing
			_IdenTLocal_ContMat_W = Nothing
			_DtCad_ContMat_W = Nothing
			_UsrAlt_ContMat_W = Nothing
			_DtAlt_ContMat_W = Nothing
			_UsrCad_ContMat_W = Nothing
			_CodResp_ContMat_W = Nothing
			_Emp_ContMat_W = Nothing
			_Anexos_ContMat_W = Nothing
			_TipoOrigem_ContMat_W = Nothing
			_Origem_ContMat_W = Nothing
			_Entregue_ContMat_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

	End Sub

	''' <summary>
	''' Cache slots, one per column; these belong to the aggregate clause and are separate from the
	''' WHERE slots.
	''' </summary>
	Private _Num_ContMat_W As AggregateParameter = Nothing
	Private _ResRec_ContMat_W As AggregateParameter = Nothing
	Private _Cod_ContMat_W As AggregateParameter = Nothing
	Private _Obra_ContMat_W As AggregateParameter = Nothing
	Private _CodFornecedor_ContMat_W As AggregateParameter = Nothing
	Private _Aprovado_ContMat_W As AggregateParameter = Nothing
	Private _NotaFiscal_ContMat_W As AggregateParameter = Nothing
	Private _DtRegistro_ContMat_W As AggregateParameter = Nothing
	Private _IdenTLocal_ContMat_W As AggregateParameter = Nothing
	Private _DtCad_ContMat_W As AggregateParameter = Nothing
	Private _UsrAlt_ContMat_W As AggregateParameter = Nothing
	Private _DtAlt_ContMat_W As AggregateParameter = Nothing
	Private _UsrCad_ContMat_W As AggregateParameter = Nothing
	Private _CodResp_ContMat_W As AggregateParameter = Nothing
	Private _Emp_ContMat_W As AggregateParameter = Nothing
	Private _Anexos_ContMat_W As AggregateParameter = Nothing
	Private _TipoOrigem_ContMat_W As AggregateParameter = Nothing
	Private _Origem_ContMat_W As AggregateParameter = Nothing
	Private _Entregue_ContMat_W As AggregateParameter = Nothing
	
	''' <summary>
	''' The owning entity; its Query receives every aggregate parameter.
	''' </summary>
	Private _entity As BusinessEntity
       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub
	   
	Private _tearOff As TearOffAggregateParameter
	Public ReadOnly Property TearOff() As TearOffAggregateParameter
		Get
			if _tearOff Is Nothing then
				_tearOff = new TearOffAggregateParameter(Me)
			end if
		Return _tearOff
		End Get
	End Property


	End Class	

#End Region	

#Region "JoinClause"

    ''' <summary>
    ''' Wraps one JoinParameter and exposes per-column join conditions. The cache fields and the
    ''' tear-off live in this wrapper, while the conditions themselves are stored in the
    ''' JoinParameter's JoinConditions.
    ''' </summary>
    <ComVisible(False)>
	Public Class JoinClause

#Region "TearOff's"
       <ComVisible(False)>
		Public class TearOffJoinParameter   

		''' <summary>
		''' Looks up an existing condition under the bare column name and creates and adds one only
		''' if none is there. Reading twice returns the same condition, unlike the WHERE tear-offs.
		''' </summary>
		Public ReadOnly Property [Num_ContMat]() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_ContMat) Then
					where = Me._clause.JoinConditions(ColumnNames.Num_ContMat)
				Else
					' A new condition is created with the Equal operand and the literal table name
					' RegistroControleMaterial, then added to the wrapped JoinParameter.
					where = New JoinCondition(ColumnNames.Num_ContMat, Parameters.Num_ContMat, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleMaterial")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [ResRec_ContMat]() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.ResRec_ContMat) Then
					where = Me._clause.JoinConditions(ColumnNames.ResRec_ContMat)
				Else
					' Same reuse-or-create pattern, keyed by column name.
					where = New JoinCondition(ColumnNames.ResRec_ContMat, Parameters.ResRec_ContMat, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleMaterial")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [Cod_ContMat]() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Cod_ContMat) Then
					where = Me._clause.JoinConditions(ColumnNames.Cod_ContMat)
				Else
					' Key column; the same reuse-or-create lookup applies.
					where = New JoinCondition(ColumnNames.Cod_ContMat, Parameters.Cod_ContMat, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleMaterial")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [Obra_ContMat]() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_ContMat) Then
					where = Me._clause.JoinConditions(ColumnNames.Obra_ContMat)
				Else
					where = New JoinCondition(ColumnNames.Obra_ContMat, Parameters.Obra_ContMat, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleMaterial")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [CodFornecedor_ContMat]() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodFornecedor_ContMat) Then
					where = Me._clause.JoinConditions(ColumnNames.CodFornecedor_ContMat)
				Else
					where = New JoinCondition(ColumnNames.CodFornecedor_ContMat, Parameters.CodFornecedor_ContMat, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleMaterial")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [Aprovado_ContMat]() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Aprovado_ContMat) Then
					where = Me._clause.JoinConditions(ColumnNames.Aprovado_ContMat)
				Else
					where = New JoinCondition(ColumnNames.Aprovado_ContMat, Parameters.Aprovado_ContMat, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleMaterial")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [NotaFiscal_ContMat]() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NotaFiscal_ContMat) Then
					where = Me._clause.JoinConditions(ColumnNames.NotaFiscal_ContMat)
				Else
					where = New JoinCondition(ColumnNames.NotaFiscal_ContMat, Parameters.NotaFiscal_ContMat, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleMaterial")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [DtRegistro_ContMat]() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtRegistro_ContMat) Then
					where = Me._clause.JoinConditions(ColumnNames.DtRegistro_ContMat)
				Else
					where = New JoinCondition(ColumnNames.DtRegistro_ContMat, Parameters.DtRegistro_ContMat, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleMaterial")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [IdenTLocal_ContMat]() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.IdenTLocal_ContMat) Then
					where = Me._clause.JoinConditions(ColumnNames.IdenTLocal_ContMat)
				Else
					where = New JoinCondition(ColumnNames.IdenTLocal_ContMat, Parameters.IdenTLocal_ContMat, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleMaterial")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [DtCad_ContMat]() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtCad_ContMat) Then
					where = Me._clause.JoinConditions(ColumnNames.DtCad_ContMat)
				Else
					where = New JoinCondition(ColumnNames.DtCad_ContMat, Parameters.DtCad_ContMat, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleMaterial")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [UsrAlt_ContMat]() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_ContMat) Then
					where = Me._clause.JoinConditions(ColumnNames.UsrAlt_ContMat)
				Else
					where = New JoinCondition(ColumnNames.UsrAlt_ContMat, Parameters.UsrAlt_ContMat, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleMaterial")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [DtAlt_ContMat]() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtAlt_ContMat) Then
					where = Me._clause.JoinConditions(ColumnNames.DtAlt_ContMat)
				Else
					where = New JoinCondition(ColumnNames.DtAlt_ContMat, Parameters.DtAlt_ContMat, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleMaterial")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [UsrCad_ContMat]() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ContMat) Then
					where = Me._clause.JoinConditions(ColumnNames.UsrCad_ContMat)
				Else
					where = New JoinCondition(ColumnNames.UsrCad_ContMat, Parameters.UsrCad_ContMat, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleMaterial")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [CodResp_ContMat]() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodResp_ContMat) Then
					where = Me._clause.JoinConditions(ColumnNames.CodResp_ContMat)
				Else
					where = New JoinCondition(ColumnNames.CodResp_ContMat, Parameters.CodResp_ContMat, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleMaterial")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [Emp_ContMat]() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Emp_ContMat) Then
					where = Me._clause.JoinConditions(ColumnNames.Emp_ContMat)
				Else
					where = New JoinCondition(ColumnNames.Emp_ContMat, Parameters.Emp_ContMat, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleMaterial")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [Anexos_ContMat]() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_ContMat) Then
					where = Me._clause.JoinConditions(ColumnNames.Anexos_ContMat)
				Else
					where = New JoinCondition(ColumnNames.Anexos_ContMat, Parameters.Anexos_ContMat, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleMaterial")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [TipoOrigem_ContMat]() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoOrigem_ContMat) Then
					where = Me._clause.JoinConditions(ColumnNames.TipoOrigem_ContMat)
				Else
					where = New JoinCondition(ColumnNames.TipoOrigem_ContMat, Parameters.TipoOrigem_ContMat, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleMaterial")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [Origem_ContMat]() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Origem_ContMat) Then
					where = Me._clause.JoinConditions(ColumnNames.Origem_ContMat)
				Else
					where = New JoinCondition(ColumnNames.Origem_ContMat, Parameters.Origem_ContMat, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleMaterial")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


		Public ReadOnly Property [Entregue_ContMat]() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Entregue_ContMat) Then
					where = Me._clause.JoinConditions(ColumnNames.Entregue_ContMat)
				Else
					where = New JoinCondition(ColumnNames.Entregue_ContMat, Parameters.Entregue_ContMat, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroControleMaterial")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


           ''' <summary>
           ''' Set by the constructor from the JoinClause that creates the tear-off, so tear-off
           ''' conditions go into that clause's JoinConditions.
           ''' </summary>
           Private _clause as JoinParameter
           Public Sub New(ByVal clause As JoinParameter)
               Me._clause = clause
		End Sub

       End Class
#End Region		

#Region "JoinConditions"

       ''' <summary>
       ''' Delegates to the wrapped JoinParameter to add a result column from the joined table.
       ''' </summary>
       Public Overloads Sub AddResultColumn(ByVal ColumnName As String)
           Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
       End Sub

       ''' <summary>
       ''' Delegates the clearing of joined result columns to the wrapped JoinParameter.
       ''' </summary>
       Public Overloads Sub ClearResultColumn()
           Me._joinparameter.ClearResultColumnFromJoinedTable()
       End Sub

       ''' <summary>
       ''' Empties the JoinParameter's conditions and then nulls every cached condition. Without the
       ''' second step, the column properties would keep returning conditions that are no longer in
       ''' the dictionary.
       ''' </summary>
       Protected Overloads Sub ClearJoinConditions()
           Me._joinparameter.JoinConditions.Clear()
           Me._Num_ContMat_J = Nothing
           Me._ResRec_ContMat_J = Nothing
           Me._Cod_ContMat_J = Nothing
           Me._Obra_ContMat_J = Nothing
           Me._CodFornecedor_ContMat_J = Nothing
           Me._Aprovado_ContMat_J = Nothing
           Me._NotaFiscal_ContMat_J = Nothing
           Me._DtRegistro_ContMat_J = Nothing
           Me._IdenTLocal_ContMat_J = Nothing
           Me._DtCad_ContMat_J = Nothing
           Me._UsrAlt_ContMat_J = Nothing
           Me._DtAlt_ContMat_J = Nothing
           Me._UsrCad_ContMat_J = Nothing
           Me._CodResp_ContMat_J = Nothing
           Me._Emp_ContMat_J = Nothing
           Me._Anexos_ContMat_J = Nothing
           Me._TipoOrigem_ContMat_J = Nothing
           Me._Origem_ContMat_J = Nothing
           Me._Entregue_ContMat_J = Nothing
	End Sub

       ''' <summary>
       ''' Gets or adds a condition keyed by column, optionally qualified by another join's alias.
       ''' With Nothing, the key for Parameters.Cod_ContMat is "Cod_ContMat", the same key the
       ''' tear-off uses, so both routes share one condition.
       ''' </summary>
       Public Overloads Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
           Dim key As String
           If FromJoinClause Is Nothing Then
               ' The @ is stripped from the parameter name; for example, "@Obra_ContMat" gives the
               ' key "Obra_ContMat".
               key = ColumnParameter.Name.Replace("@", "")
           Else
               ' Qualifies the key with the other clause's alias. With alias F, "@Cod_ContMat"
               ' gives the key "[F].[Cod_ContMat]", so conditions against different joined tables
               ' do not collide.
               key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
           End If

           Dim join As JoinCondition
           ' An existing condition under the key is returned as is, and the Operand argument is
           ' not applied to it.
           If Me._joinparameter.JoinConditions.ContainsKey(key) Then
               join = Me._joinparameter.JoinConditions(key)
           Else
               ' New conditions take the given operand, defaulting to Equal, and pass Nothing
               ' where the tear-offs pass the table name.
               join = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
               _joinparameter.AddJoinCondition(join)
           End If

           Return join
       End Function

#Region "TearOffs"

       ''' <summary>
       ''' Caches the tear-off result in this wrapper. JoinsProxy builds a new JoinClause on every
       ''' lookup, but the conditions persist in the shared JoinParameter, so a fresh wrapper finds
       ''' them again.
       ''' </summary>
       Public ReadOnly Property [Num_ContMat]() As JoinCondition
           Get
               If _Num_ContMat_J Is Nothing Then
                   _Num_ContMat_J = TearOff.[Num_ContMat]
               End If
               Return _Num_ContMat_J
           End Get
       End Property

       Public ReadOnly Property [ResRec_ContMat]() As JoinCondition
           Get
               If _ResRec_ContMat_J Is Nothing Then
                   _ResRec_ContMat_J = TearOff.[ResRec_ContMat]
               End If
               Return _ResRec_ContMat_J
           End Get
       End Property

       ''' <summary>
       ''' Same wrapper-level cache for the key column.
       ''' </summary>
       Public ReadOnly Property [Cod_ContMat]() As JoinCondition
           Get
               If _Cod_ContMat_J Is Nothing Then
                   _Cod_ContMat_J = TearOff.[Cod_ContMat]
               End If
               Return _Cod_ContMat_J
           End Get
       End Property

       Public ReadOnly Property [Obra_ContMat]() As JoinCondition
           Get
               If _Obra_ContMat_J Is Nothing Then
                   _Obra_ContMat_J = TearOff.[Obra_ContMat]
               End If
               Return _Obra_ContMat_J
           End Get
       End Property

       Public ReadOnly Property [CodFornecedor_ContMat]() As JoinCondition
           Get
               If _CodFornecedor_ContMat_J Is Nothing Then
                   _CodFornecedor_ContMat_J = TearOff.[CodFornecedor_ContMat]
               End If
               Return _CodFornecedor_ContMat_J
           End Get
       End Property

       Public ReadOnly Property [Aprovado_ContMat]() As JoinCondition
           Get
               If _Aprovado_ContMat_J Is Nothing Then
                   _Aprovado_ContMat_J = TearOff.[Aprovado_ContMat]
               End If
               Return _Aprovado_ContMat_J
           End Get
       End Property

       Public ReadOnly Property [NotaFiscal_ContMat]() As JoinCondition
           Get
               If _NotaFiscal_ContMat_J Is Nothing Then
                   _NotaFiscal_ContMat_J = TearOff.[NotaFiscal_ContMat]
               End If
               Return _NotaFiscal_ContMat_J
           End Get
       End Property

       Public ReadOnly Property [DtRegistro_ContMat]() As JoinCondition
           Get
               If _DtRegistro_ContMat_J Is Nothing Then
                   _DtRegistro_ContMat_J = TearOff.[DtRegistro_ContMat]
               End If
               Return _DtRegistro_ContMat_J
           End Get
       End Property

       Public ReadOnly Property [IdenTLocal_ContMat]() As JoinCondition
           Get
               If _IdenTLocal_ContMat_J Is Nothing Then
                   _IdenTLocal_ContMat_J = TearOff.[IdenTLocal_ContMat]
               End If
               Return _IdenTLocal_ContMat_J
           End Get
       End Property

       Public ReadOnly Property [DtCad_ContMat]() As JoinCondition
           Get
               If _DtCad_ContMat_J Is Nothing Then
                   _DtCad_ContMat_J = TearOff.[DtCad_ContMat]
               End If
               Return _DtCad_ContMat_J
           End Get
       End Property

       Public ReadOnly Property [UsrAlt_ContMat]() As JoinCondition
           Get
               If _UsrAlt_ContMat_J Is Nothing Then
                   _UsrAlt_ContMat_J = TearOff.[UsrAlt_ContMat]
               End If
               Return _UsrAlt_ContMat_J
           End Get
       End Property

       Public ReadOnly Property [DtAlt_ContMat]() As JoinCondition
           Get
               If _DtAlt_ContMat_J Is Nothing Then
                   _DtAlt_ContMat_J = TearOff.[DtAlt_ContMat]
               End If
               Return _DtAlt_ContMat_J
           End Get
       End Property

       Public ReadOnly Property [UsrCad_ContMat]() As JoinCondition
           Get
               If _UsrCad_ContMat_J Is Nothing Then
                   _UsrCad_ContMat_J = TearOff.[UsrCad_ContMat]
               End If
               Return _UsrCad_ContMat_J
           End Get
       End Property

       Public ReadOnly Property [CodResp_ContMat]() As JoinCondition
           Get
               If _CodResp_ContMat_J Is Nothing Then
                   _CodResp_ContMat_J = TearOff.[CodResp_ContMat]
               End If
               Return _CodResp_ContMat_J
           End Get
       End Property

       Public ReadOnly Property [Emp_ContMat]() As JoinCondition
           Get
               If _Emp_ContMat_J Is Nothing Then
                   _Emp_ContMat_J = TearOff.[Emp_ContMat]
               End If
               Return _Emp_ContMat_J
           End Get
       End Property

       Public ReadOnly Property [Anexos_ContMat]() As JoinCondition
           Get
               If _Anexos_ContMat_J Is Nothing Then
                   _Anexos_ContMat_J = TearOff.[Anexos_ContMat]
               End If
               Return _Anexos_ContMat_J
           End Get
       End Property

       Public ReadOnly Property [TipoOrigem_ContMat]() As JoinCondition
           Get
               If _TipoOrigem_ContMat_J Is Nothing Then
                   _TipoOrigem_ContMat_J = TearOff.[TipoOrigem_ContMat]
               End If
               Return _TipoOrigem_ContMat_J
           End Get
       End Property

       Public ReadOnly Property [Origem_ContMat]() As JoinCondition
           Get
               If _Origem_ContMat_J Is Nothing Then
                   _Origem_ContMat_J = TearOff.[Origem_ContMat]
               End If
               Return _Origem_ContMat_J
           End Get
       End Property

       Public ReadOnly Property [Entregue_ContMat]() As JoinCondition
           Get
               If _Entregue_ContMat_J Is Nothing Then
                   _Entregue_ContMat_J = TearOff.[Entregue_ContMat]
               End If
               Return _Entregue_ContMat_J
           End Get
       End Property


       ''' <summary>
       ''' Wrapper-level cache slots, cleared by ClearJoinConditions.
       ''' </summary>
       Private _Num_ContMat_J As JoinCondition = Nothing
       Private _ResRec_ContMat_J As JoinCondition = Nothing
       Private _Cod_ContMat_J As JoinCondition = Nothing
       Private _Obra_ContMat_J As JoinCondition = Nothing
       Private _CodFornecedor_ContMat_J As JoinCondition = Nothing
       Private _Aprovado_ContMat_J As JoinCondition = Nothing
       Private _NotaFiscal_ContMat_J As JoinCondition = Nothing
       Private _DtRegistro_ContMat_J As JoinCondition = Nothing
       Private _IdenTLocal_ContMat_J As JoinCondition = Nothing
       Private _DtCad_ContMat_J As JoinCondition = Nothing
       Private _UsrAlt_ContMat_J As JoinCondition = Nothing
       Private _DtAlt_ContMat_J As JoinCondition = Nothing
       Private _UsrCad_ContMat_J As JoinCondition = Nothing
       Private _CodResp_ContMat_J As JoinCondition = Nothing
       Private _Emp_ContMat_J As JoinCondition = Nothing
       Private _Anexos_ContMat_J As JoinCondition = Nothing
       Private _TipoOrigem_ContMat_J As JoinCondition = Nothing
       Private _Origem_ContMat_J As JoinCondition = Nothing
       Private _Entregue_ContMat_J As JoinCondition = Nothing


       ''' <summary>
       ''' The JoinParameter this wrapper works on, shared with every other wrapper JoinsProxy
       ''' creates for the same alias.
       ''' </summary>
       Private _joinparameter as JoinParameter
       Public Sub New(ByVal JParameter As JoinParameter)
           Me._joinparameter = JParameter
       End Sub

       Private _tearOff As TearOffJoinParameter
       Public ReadOnly Property TearOff() As TearOffJoinParameter
           Get
               If _tearOff Is Nothing Then
                   ' The tear-off is bound to the same JoinParameter, so both write to one
                   ' dictionary.
                   _tearOff = new TearOffJoinParameter(Me._joinparameter)
               End If

               Return _tearOff
           End Get
       End Property

#End Region

#End Region

	End Class

#End Region

   #Region "Class Join Condition"

	''' <summary>
	''' A list of join parameters that hands out JoinClause wrappers by alias. Joins registers it
	''' with Query once.
	''' </summary>
	<ComVisible(False)>
       Public Class JoinsProxy
           Inherits ListJoinsParameter

           Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
               Get
                   ' Each lookup returns a new JoinClause around the stored JoinParameter, so
                   ' reference comparisons between two lookups are false even for the same alias.
                   If MyBase.Contains(JoinedAlias) Then
                       return new JoinClause(MyBase.Item(JoinedAlias))
                   End If

                   ' An unknown alias returns Nothing instead of throwing, so callers must check
                   ' before use.
                   return Nothing
               End Get
           End Property

       End Class
#End Region

   End Class
