' Maps the EPIAmbTrabalho table onto a row-set entity built on SqlClientEntity, loading rows with
' SQL built from QuerySource and reading or writing the current row through typed and string
' properties. Insert, update and delete commands are built from the same twelve parameter
' definitions in the nested Parameters class, so the column list, the "?" placeholders and the
' parameter order all come from one place. The Where, Aggregate and Joins builders register their
' conditions into the base Query object and cache them per column until they are reset. The
' Info-based methods validate the required fields first and then call the base class. A caller
' must load rows before reading properties, because AddNew and Delete look at RowCount and search
' the loaded set by primary key.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB


''' <summary>
''' Declared MustInherit, so it is used only through a derived class. Every SQL statement, command
''' text and where registration below reads the table name from QuerySource, so a derived class that
''' changes QuerySource moves all of them together.
''' </summary>
Public MustInherit Class _EPIAmbTrabalho
	Inherits SqlClientEntity
#Region "Default Constructor"
	''' <summary>
	''' The constructor sets QuerySource before anything else can run, because every load and
	''' command builder below puts this name straight into its SQL text.
	''' </summary>
	Public Sub New() 
		' The join tear-off properties further down use the literal "EPIAmbTrabalho" and not
		' QuerySource, so changing QuerySource does not reach them.
		Me.QuerySource = "EPIAmbTrabalho"
	End Sub
#End Region

	''' <summary>
	''' Only calls the base AddNew. The AddNew(objEPIAmbTrabalhoInfo) overload below calls
	''' MyBase.AddNew directly and does not go through this override.
	''' </summary>
	Public Overloads Overrides Sub AddNew() 
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row of the table with no filter. The parameter list is Nothing because the
	''' statement has no placeholders, and the Boolean result is whatever LoadFromSql returns.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim paramList As ListDictionary = Nothing
		

		' The table name is not bracketed here, unlike the key-based load and the command
		' builders.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the row that matches the four key values. Each value is paired with a fresh parameter
	''' object from Parameters inside a ListDictionary, and the base class binds them.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(CodAmbTr_epiAmbTrab As String, CodEqiProtec_epiAmbTrab As String, CodTes_epiAmbTrab As String, TipoTabTes_epiAmbTrab As Int16) As Boolean

		' The dictionary maps Parameter objects to values. Its insertion order (CodAmbTr, CodTes,
		' TipoTabTes, CodEqiProtec) differs from the argument order and from GetPrimaryKeyFields.
		Dim paramList As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		paramList.Add(_EPIAmbTrabalho.Parameters.CodAmbTr_epiAmbTrab, CodAmbTr_epiAmbTrab)
		paramList.Add(_EPIAmbTrabalho.Parameters.CodTes_epiAmbTrab, CodTes_epiAmbTrab)
		paramList.Add(_EPIAmbTrabalho.Parameters.TipoTabTes_epiAmbTrab, TipoTabTes_epiAmbTrab)
		paramList.Add(_EPIAmbTrabalho.Parameters.CodEqiProtec_epiAmbTrab, CodEqiProtec_epiAmbTrab)
		' Text built from the parameter list by UAUADODBUtil.CriaDeclaracaoParametros is placed
		' ahead of the SELECT, so both travel in one command text.
		Dim cmdPars as String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
		' wherePrimaryKey is still empty at this point, so sqlstr ends with "WHERE " and the
		' condition is added later. For the default source the string so far is the declaration
		' text followed by "SELECT * FROM [EPIAmbTrabalho] WHERE ".
		Dim sqlstr as String = cmdPars  & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

		' The key condition text comes from the base class and is appended on the next line.
		' Without these two steps the statement would end in a bare WHERE.
		wherePrimaryKey = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sqlstr + wherePrimaryKey, paramList, CommandTypeEnum.adCmdText)
	End Function
	
	''' <summary>
	''' Constant column names used when where and aggregate parameters are created. They must match
	''' GetPrimaryKeyFields, the literals in the typed properties and the parameter names without
	''' their "@".
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
		Public Const CodAmbTr_epiAmbTrab As String = "CodAmbTr_epiAmbTrab"
		Public Const CodTes_epiAmbTrab As String = "CodTes_epiAmbTrab"
		Public Const TipoTabTes_epiAmbTrab As String = "TipoTabTes_epiAmbTrab"
		Public Const CodEqiProtec_epiAmbTrab As String = "CodEqiProtec_epiAmbTrab"
		Public Const EficaciaEpi_epiAmbTrab As String = "EficaciaEpi_epiAmbTrab"
		Public Const MedProtecao_epiAmbTrab As String = "MedProtecao_epiAmbTrab"
		Public Const CondFuncto_epiAmbTrab As String = "CondFuncto_epiAmbTrab"
		Public Const PrzValid_epiAmbTrab As String = "PrzValid_epiAmbTrab"
		Public Const PeriodicTroca_epiAmbTrab As String = "PeriodicTroca_epiAmbTrab"
		Public Const Higienizacao_epiAmbTrab As String = "Higienizacao_epiAmbTrab"
		Public Const DataAlt_epiAmbTrab As String = "DataAlt_epiAmbTrab"
		Public Const UsrAlt_epiAmbTrab As String = "UsrAlt_epiAmbTrab"

	End Class

	''' <summary>
	''' Parameter definitions, one per column. Each property calls CriaADODBAParameter on every read
	''' instead of keeping a shared field. Every name is the column name with an "@" prefix, and
	''' GetInsertCommand strips that prefix to get back the column names.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters 
		
		Public Shared ReadOnly Property CodAmbTr_epiAmbTrab As UAUADODB.Parameter
			Get
					' VarChar with size 30. CodAmbTr_epiAmbTrab is one of the four key columns
					' used in LoadByPrimaryKey and GetDeleteCommand.
					Return UAUADODBUtil.CriaADODBAParameter("@CodAmbTr_epiAmbTrab", SqlDbType.VarChar, 30)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodTes_epiAmbTrab As UAUADODB.Parameter
			Get
					' VarChar with size 20, for the CodTes_epiAmbTrab key column.
					Return UAUADODBUtil.CriaADODBAParameter("@CodTes_epiAmbTrab", SqlDbType.VarChar, 20)
			End Get
		End Property
		
		Public Shared ReadOnly Property TipoTabTes_epiAmbTrab As UAUADODB.Parameter
			Get
					' SmallInt passes size 0. The matching property is Int16, read and written
					' through GetShort and SetShort.
					Return UAUADODBUtil.CriaADODBAParameter("@TipoTabTes_epiAmbTrab", SqlDbType.SmallInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodEqiProtec_epiAmbTrab As UAUADODB.Parameter
			Get
					' VarChar with size 10, for the CodEqiProtec_epiAmbTrab key column.
					Return UAUADODBUtil.CriaADODBAParameter("@CodEqiProtec_epiAmbTrab", SqlDbType.VarChar, 10)
			End Get
		End Property
		
		Public Shared ReadOnly Property EficaciaEpi_epiAmbTrab As UAUADODB.Parameter
			Get
					' This and the next five definitions are Bit columns with size 0. They back
					' the Boolean properties and the GetBooleanAsString and SetBooleanAsString
					' conversions.
					Return UAUADODBUtil.CriaADODBAParameter("@EficaciaEpi_epiAmbTrab", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property MedProtecao_epiAmbTrab As UAUADODB.Parameter
			Get
					Return UAUADODBUtil.CriaADODBAParameter("@MedProtecao_epiAmbTrab", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CondFuncto_epiAmbTrab As UAUADODB.Parameter
			Get
					Return UAUADODBUtil.CriaADODBAParameter("@CondFuncto_epiAmbTrab", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property PrzValid_epiAmbTrab As UAUADODB.Parameter
			Get
					Return UAUADODBUtil.CriaADODBAParameter("@PrzValid_epiAmbTrab", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property PeriodicTroca_epiAmbTrab As UAUADODB.Parameter
			Get
					Return UAUADODBUtil.CriaADODBAParameter("@PeriodicTroca_epiAmbTrab", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Higienizacao_epiAmbTrab As UAUADODB.Parameter
			Get
					Return UAUADODBUtil.CriaADODBAParameter("@Higienizacao_epiAmbTrab", SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataAlt_epiAmbTrab As UAUADODB.Parameter
			Get
					' DateTime with size 0, backing the Date property DataAlt_epiAmbTrab.
					Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_epiAmbTrab", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrAlt_epiAmbTrab As UAUADODB.Parameter
			Get
					' VarChar with size 8 for UsrAlt_epiAmbTrab, one of the fields
					' ValidaDadosNotNull requires to be non-Nothing.
					Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_epiAmbTrab", SqlDbType.VarChar, 8)
			End Get
		End Property

	End Class
	
	''' <summary>
	''' Repeats the ColumnNames strings as read-only instance properties on a ComClass. The
	''' constants live in a class marked ComVisible(False), and this class exposes the same twelve
	''' names through its class interface.
	''' </summary>
	<ComClass()> _
	Public Class EPIAmbTrabalhoColumnNames
		Public ReadOnly Property CodAmbTr_epiAmbTrab() As String
			Get
				Return "CodAmbTr_epiAmbTrab"
			End Get
		End Property

		Public ReadOnly Property CodTes_epiAmbTrab() As String
			Get
				Return "CodTes_epiAmbTrab"
			End Get
		End Property

		Public ReadOnly Property TipoTabTes_epiAmbTrab() As String
			Get
				Return "TipoTabTes_epiAmbTrab"
			End Get
		End Property

		Public ReadOnly Property CodEqiProtec_epiAmbTrab() As String
			Get
				Return "CodEqiProtec_epiAmbTrab"
			End Get
		End Property

		Public ReadOnly Property EficaciaEpi_epiAmbTrab() As String
			Get
				Return "EficaciaEpi_epiAmbTrab"
			End Get
		End Property

		Public ReadOnly Property MedProtecao_epiAmbTrab() As String
			Get
				Return "MedProtecao_epiAmbTrab"
			End Get
		End Property

		Public ReadOnly Property CondFuncto_epiAmbTrab() As String
			Get
				Return "CondFuncto_epiAmbTrab"
			End Get
		End Property

		Public ReadOnly Property PrzValid_epiAmbTrab() As String
			Get
				Return "PrzValid_epiAmbTrab"
			End Get
		End Property

		Public ReadOnly Property PeriodicTroca_epiAmbTrab() As String
			Get
				Return "PeriodicTroca_epiAmbTrab"
			End Get
		End Property

		Public ReadOnly Property Higienizacao_epiAmbTrab() As String
			Get
				Return "Higienizacao_epiAmbTrab"
			End Get
		End Property

		Public ReadOnly Property DataAlt_epiAmbTrab() As String
			Get
				Return "DataAlt_epiAmbTrab"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_epiAmbTrab() As String
			Get
				Return "UsrAlt_epiAmbTrab"
			End Get
		End Property
	End Class
	
	''' <summary>
	''' Holds the single EPIAmbTrabalhoColumnNames instance handed out by ColumnNamesCOM. It stays
	''' Nothing until the first call.
	''' </summary>
	Private objColumnNames As EPIAmbTrabalhoColumnNames
	
	''' <summary>
	''' Creates the column-name object on first use and returns that same instance on every later
	''' call for this entity.
	''' </summary>
	Public Function ColumnNamesCOM() As EPIAmbTrabalhoColumnNames
		
		If objColumnNames Is Nothing Then
			objColumnNames = New EPIAmbTrabalhoColumnNames()
		End If 
		Return objColumnNames
		
	End Function
	
	#Region "Where Clause"
	    ''' <summary>
	    ''' Where-condition builder for one entity. The TearOff layer registers a new condition on
	    ''' every read, and the outer properties cache one condition per column so that repeated
	    ''' reads register it once.
	    ''' </summary>
	    <ComVisible(False)> _
	    Public Class WhereClause

            ''' <summary>
            ''' The tear-off has no cache of its own. Reading TearOff.CodTes_epiAmbTrab twice adds
            ''' two separate equality conditions on that column to the query.
            ''' </summary>
            <ComVisible(False)> _
            Public Class TearOffWhereParameter

                ''' <summary>
                ''' Holds the owning WhereClause so that each property can reach the entity's Query
                ''' and QuerySource through it.
                ''' </summary>
                Public Sub New(clause as WhereClause)
                    Me._clause = clause
                End Sub
            
				Public ReadOnly Property CodAmbTr_epiAmbTrab() As WhereParameter
					Get
						' Builds an Equal condition from the column constant and a fresh
						' parameter, registers it on the entity's Query under QuerySource, and
						' returns it so the caller can set its value.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CodAmbTr_epiAmbTrab, Parameters.CodAmbTr_epiAmbTrab, WhereParameter.Operand.Equal)
						' Registration happens inside the getter, so even reading the property for
						' inspection adds a condition to the query.
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodTes_epiAmbTrab() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTes_epiAmbTrab, Parameters.CodTes_epiAmbTrab, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TipoTabTes_epiAmbTrab() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoTabTes_epiAmbTrab, Parameters.TipoTabTes_epiAmbTrab, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodEqiProtec_epiAmbTrab() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEqiProtec_epiAmbTrab, Parameters.CodEqiProtec_epiAmbTrab, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property EficaciaEpi_epiAmbTrab() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.EficaciaEpi_epiAmbTrab, Parameters.EficaciaEpi_epiAmbTrab, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property MedProtecao_epiAmbTrab() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.MedProtecao_epiAmbTrab, Parameters.MedProtecao_epiAmbTrab, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CondFuncto_epiAmbTrab() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CondFuncto_epiAmbTrab, Parameters.CondFuncto_epiAmbTrab, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PrzValid_epiAmbTrab() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.PrzValid_epiAmbTrab, Parameters.PrzValid_epiAmbTrab, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PeriodicTroca_epiAmbTrab() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.PeriodicTroca_epiAmbTrab, Parameters.PeriodicTroca_epiAmbTrab, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Higienizacao_epiAmbTrab() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Higienizacao_epiAmbTrab, Parameters.Higienizacao_epiAmbTrab, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataAlt_epiAmbTrab() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_epiAmbTrab, Parameters.DataAlt_epiAmbTrab, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrAlt_epiAmbTrab() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_epiAmbTrab, Parameters.UsrAlt_epiAmbTrab, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property


                Private _clause as WhereClause
            End Class
            
            ''' <summary>
            ''' Keeps the entity whose Query receives the conditions. Where passes the outer entity
            ''' itself as this value.
            ''' </summary>
            Public Sub New(entity As BusinessEntity)
                Me._entity = entity
            End Sub
            
            ''' <summary>
            ''' The tear-off object is created on first access and reused afterwards. It keeps no
            ''' per-column state, so sharing it has no effect on what gets registered.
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
			''' The first read registers one condition through TearOff and caches it. Later reads
			''' return that same object and add nothing. After WhereClauseReset the next read
			''' registers a new condition.
			''' </summary>
			Public ReadOnly Property CodAmbTr_epiAmbTrab() As WhereParameter 
				Get
					If _CodAmbTr_epiAmbTrab_W Is Nothing Then
						_CodAmbTr_epiAmbTrab_W = TearOff.CodAmbTr_epiAmbTrab
					End If
					Return _CodAmbTr_epiAmbTrab_W
				End Get
			End Property

			Public ReadOnly Property CodTes_epiAmbTrab() As WhereParameter 
				Get
					If _CodTes_epiAmbTrab_W Is Nothing Then
						_CodTes_epiAmbTrab_W = TearOff.CodTes_epiAmbTrab
					End If
					Return _CodTes_epiAmbTrab_W
				End Get
			End Property

			Public ReadOnly Property TipoTabTes_epiAmbTrab() As WhereParameter 
				Get
					If _TipoTabTes_epiAmbTrab_W Is Nothing Then
						_TipoTabTes_epiAmbTrab_W = TearOff.TipoTabTes_epiAmbTrab
					End If
					Return _TipoTabTes_epiAmbTrab_W
				End Get
			End Property

			Public ReadOnly Property CodEqiProtec_epiAmbTrab() As WhereParameter 
				Get
					If _CodEqiProtec_epiAmbTrab_W Is Nothing Then
						_CodEqiProtec_epiAmbTrab_W = TearOff.CodEqiProtec_epiAmbTrab
					End If
					Return _CodEqiProtec_epiAmbTrab_W
				End Get
			End Property

			Public ReadOnly Property EficaciaEpi_epiAmbTrab() As WhereParameter 
				Get
					If _EficaciaEpi_epiAmbTrab_W Is Nothing Then
						_EficaciaEpi_epiAmbTrab_W = TearOff.EficaciaEpi_epiAmbTrab
					End If
					Return _EficaciaEpi_epiAmbTrab_W
				End Get
			End Property

			Public ReadOnly Property MedProtecao_epiAmbTrab() As WhereParameter 
				Get
					If _MedProtecao_epiAmbTrab_W Is Nothing Then
						_MedProtecao_epiAmbTrab_W = TearOff.MedProtecao_epiAmbTrab
					End If
					Return _MedProtecao_epiAmbTrab_W
				End Get
			End Property

			Public ReadOnly Property CondFuncto_epiAmbTrab() As WhereParameter 
				Get
					If _CondFuncto_epiAmbTrab_W Is Nothing Then
						_CondFuncto_epiAmbTrab_W = TearOff.CondFuncto_epiAmbTrab
					End If
					Return _CondFuncto_epiAmbTrab_W
				End Get
			End Property

			Public ReadOnly Property PrzValid_epiAmbTrab() As WhereParameter 
				Get
					If _PrzValid_epiAmbTrab_W Is Nothing Then
						_PrzValid_epiAmbTrab_W = TearOff.PrzValid_epiAmbTrab
					End If
					Return _PrzValid_epiAmbTrab_W
				End Get
			End Property

			Public ReadOnly Property PeriodicTroca_epiAmbTrab() As WhereParameter 
				Get
					If _PeriodicTroca_epiAmbTrab_W Is Nothing Then
						_PeriodicTroca_epiAmbTrab_W = TearOff.PeriodicTroca_epiAmbTrab
					End If
					Return _PeriodicTroca_epiAmbTrab_W
				End Get
			End Property

			Public ReadOnly Property Higienizacao_epiAmbTrab() As WhereParameter 
				Get
					If _Higienizacao_epiAmbTrab_W Is Nothing Then
						_Higienizacao_epiAmbTrab_W = TearOff.Higienizacao_epiAmbTrab
					End If
					Return _Higienizacao_epiAmbTrab_W
				End Get
			End Property

			Public ReadOnly Property DataAlt_epiAmbTrab() As WhereParameter 
				Get
					If _DataAlt_epiAmbTrab_W Is Nothing Then
						_DataAlt_epiAmbTrab_W = TearOff.DataAlt_epiAmbTrab
					End If
					Return _DataAlt_epiAmbTrab_W
				End Get
			End Property

			Public ReadOnly Property UsrAlt_epiAmbTrab() As WhereParameter 
				Get
					If _UsrAlt_epiAmbTrab_W Is Nothing Then
						_UsrAlt_epiAmbTrab_W = TearOff.UsrAlt_epiAmbTrab
					End If
					Return _UsrAlt_epiAmbTrab_W
				End Get
			End Property

		''' <summary>
		''' One cache slot per column for the outer where properties. Nothing means the next read
		''' registers a new condition.
		''' </summary>
		Private _CodAmbTr_epiAmbTrab_W As WhereParameter = Nothing
		Private _CodTes_epiAmbTrab_W As WhereParameter = Nothing
		Private _TipoTabTes_epiAmbTrab_W As WhereParameter = Nothing
		Private _CodEqiProtec_epiAmbTrab_W As WhereParameter = Nothing
		Private _EficaciaEpi_epiAmbTrab_W As WhereParameter = Nothing
		Private _MedProtecao_epiAmbTrab_W As WhereParameter = Nothing
		Private _CondFuncto_epiAmbTrab_W As WhereParameter = Nothing
		Private _PrzValid_epiAmbTrab_W As WhereParameter = Nothing
		Private _PeriodicTroca_epiAmbTrab_W As WhereParameter = Nothing
		Private _Higienizacao_epiAmbTrab_W As WhereParameter = Nothing
		Private _DataAlt_epiAmbTrab_W As WhereParameter = Nothing
		Private _UsrAlt_epiAmbTrab_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cache slot and flushes the query's where parameters. Both halves are
		''' needed: flushing alone would leave cached conditions that the query no longer holds, and
		''' clearing alone would leave the old conditions active in the query.
		''' </summary>
		Public Sub WhereClauseReset()

			Me._CodAmbTr_epiAmbTrab_W = Nothing
			Me._CodTes_epiAmbTrab_W = Nothing
			Me._TipoTabTes_epiAmbTrab_W = Nothing
			Me._CodEqiProtec_epiAmbTrab_W = Nothing
			Me._EficaciaEpi_epiAmbTrab_W = Nothing
			Me._MedProtecao_epiAmbTrab_W = Nothing
			Me._CondFuncto_epiAmbTrab_W = Nothing
			Me._PrzValid_epiAmbTrab_W = Nothing
			Me._PeriodicTroca_epiAmbTrab_W = Nothing
			Me._Higienizacao_epiAmbTrab_W = Nothing
			Me._DataAlt_epiAmbTrab_W = Nothing
			Me._UsrAlt_epiAmbTrab_W = Nothing
			' Only the where parameters are flushed. Aggregates and joins registered on the same
			' Query stay in place.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

	''' <summary>
	''' The clause is created on first access with the entity as its owner and then reused. Its
	''' cached conditions therefore last across loads until WhereClauseReset is called.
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
    ''' Aggregate builder laid out like WhereClause: the tear-off properties register on every read,
    ''' and the outer properties cache one aggregate per column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

            ''' <summary>
            ''' Each read of a tear-off property here adds another aggregate parameter for that
            ''' column to the entity's Query.
            ''' </summary>
            <ComVisible(False)> _
		    Public Class TearOffAggregateParameter

                Public Sub New(clause as AggregateClause)
                    Me._clause = clause
                End Sub
            
				Public ReadOnly Property CodAmbTr_epiAmbTrab() As AggregateParameter
					Get
						' Creates the aggregate from the column constant and a fresh parameter.
						' Unlike the where builder, it passes no operand and no QuerySource when
						' registering.
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodAmbTr_epiAmbTrab, Parameters.CodAmbTr_epiAmbTrab)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodTes_epiAmbTrab() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTes_epiAmbTrab, Parameters.CodTes_epiAmbTrab)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property TipoTabTes_epiAmbTrab() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoTabTes_epiAmbTrab, Parameters.TipoTabTes_epiAmbTrab)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodEqiProtec_epiAmbTrab() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEqiProtec_epiAmbTrab, Parameters.CodEqiProtec_epiAmbTrab)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property EficaciaEpi_epiAmbTrab() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EficaciaEpi_epiAmbTrab, Parameters.EficaciaEpi_epiAmbTrab)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property MedProtecao_epiAmbTrab() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MedProtecao_epiAmbTrab, Parameters.MedProtecao_epiAmbTrab)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CondFuncto_epiAmbTrab() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CondFuncto_epiAmbTrab, Parameters.CondFuncto_epiAmbTrab)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PrzValid_epiAmbTrab() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrzValid_epiAmbTrab, Parameters.PrzValid_epiAmbTrab)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property PeriodicTroca_epiAmbTrab() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PeriodicTroca_epiAmbTrab, Parameters.PeriodicTroca_epiAmbTrab)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Higienizacao_epiAmbTrab() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Higienizacao_epiAmbTrab, Parameters.Higienizacao_epiAmbTrab)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataAlt_epiAmbTrab() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_epiAmbTrab, Parameters.DataAlt_epiAmbTrab)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrAlt_epiAmbTrab() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_epiAmbTrab, Parameters.UsrAlt_epiAmbTrab)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property


                Private _clause as AggregateClause
            End Class
            
            ''' <summary>
            ''' Stores the entity whose Query collects the aggregate parameters. Aggregate passes
            ''' the outer entity here.
            ''' </summary>
            Public Sub New(entity As BusinessEntity)
                Me._entity = entity
            End Sub
            
            ''' <summary>
            ''' Created once per AggregateClause and reused. It holds only a back-reference to the
            ''' clause.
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
			''' The cached read registers the aggregate only the first time and returns the same
			''' object until AggregateClauseReset clears the slot.
			''' </summary>
			Public ReadOnly Property CodAmbTr_epiAmbTrab() As AggregateParameter 
				Get
					If _CodAmbTr_epiAmbTrab_W Is Nothing Then
						_CodAmbTr_epiAmbTrab_W = TearOff.CodAmbTr_epiAmbTrab
					End If
					Return _CodAmbTr_epiAmbTrab_W
				End Get
			End Property

			Public ReadOnly Property CodTes_epiAmbTrab() As AggregateParameter 
				Get
					If _CodTes_epiAmbTrab_W Is Nothing Then
						_CodTes_epiAmbTrab_W = TearOff.CodTes_epiAmbTrab
					End If
					Return _CodTes_epiAmbTrab_W
				End Get
			End Property

			Public ReadOnly Property TipoTabTes_epiAmbTrab() As AggregateParameter 
				Get
					If _TipoTabTes_epiAmbTrab_W Is Nothing Then
						_TipoTabTes_epiAmbTrab_W = TearOff.TipoTabTes_epiAmbTrab
					End If
					Return _TipoTabTes_epiAmbTrab_W
				End Get
			End Property

			Public ReadOnly Property CodEqiProtec_epiAmbTrab() As AggregateParameter 
				Get
					If _CodEqiProtec_epiAmbTrab_W Is Nothing Then
						_CodEqiProtec_epiAmbTrab_W = TearOff.CodEqiProtec_epiAmbTrab
					End If
					Return _CodEqiProtec_epiAmbTrab_W
				End Get
			End Property

			Public ReadOnly Property EficaciaEpi_epiAmbTrab() As AggregateParameter 
				Get
					If _EficaciaEpi_epiAmbTrab_W Is Nothing Then
						_EficaciaEpi_epiAmbTrab_W = TearOff.EficaciaEpi_epiAmbTrab
					End If
					Return _EficaciaEpi_epiAmbTrab_W
				End Get
			End Property

			Public ReadOnly Property MedProtecao_epiAmbTrab() As AggregateParameter 
				Get
					If _MedProtecao_epiAmbTrab_W Is Nothing Then
						_MedProtecao_epiAmbTrab_W = TearOff.MedProtecao_epiAmbTrab
					End If
					Return _MedProtecao_epiAmbTrab_W
				End Get
			End Property

			Public ReadOnly Property CondFuncto_epiAmbTrab() As AggregateParameter 
				Get
					If _CondFuncto_epiAmbTrab_W Is Nothing Then
						_CondFuncto_epiAmbTrab_W = TearOff.CondFuncto_epiAmbTrab
					End If
					Return _CondFuncto_epiAmbTrab_W
				End Get
			End Property

			Public ReadOnly Property PrzValid_epiAmbTrab() As AggregateParameter 
				Get
					If _PrzValid_epiAmbTrab_W Is Nothing Then
						_PrzValid_epiAmbTrab_W = TearOff.PrzValid_epiAmbTrab
					End If
					Return _PrzValid_epiAmbTrab_W
				End Get
			End Property

			Public ReadOnly Property PeriodicTroca_epiAmbTrab() As AggregateParameter 
				Get
					If _PeriodicTroca_epiAmbTrab_W Is Nothing Then
						_PeriodicTroca_epiAmbTrab_W = TearOff.PeriodicTroca_epiAmbTrab
					End If
					Return _PeriodicTroca_epiAmbTrab_W
				End Get
			End Property

			Public ReadOnly Property Higienizacao_epiAmbTrab() As AggregateParameter 
				Get
					If _Higienizacao_epiAmbTrab_W Is Nothing Then
						_Higienizacao_epiAmbTrab_W = TearOff.Higienizacao_epiAmbTrab
					End If
					Return _Higienizacao_epiAmbTrab_W
				End Get
			End Property

			Public ReadOnly Property DataAlt_epiAmbTrab() As AggregateParameter 
				Get
					If _DataAlt_epiAmbTrab_W Is Nothing Then
						_DataAlt_epiAmbTrab_W = TearOff.DataAlt_epiAmbTrab
					End If
					Return _DataAlt_epiAmbTrab_W
				End Get
			End Property

			Public ReadOnly Property UsrAlt_epiAmbTrab() As AggregateParameter 
				Get
					If _UsrAlt_epiAmbTrab_W Is Nothing Then
						_UsrAlt_epiAmbTrab_W = TearOff.UsrAlt_epiAmbTrab
					End If
					Return _UsrAlt_epiAmbTrab_W
				End Get
			End Property

		''' <summary>
		''' Cache slots for the outer aggregate properties, one per column. A slot set to Nothing
		''' makes the next read register a new aggregate.
		''' </summary>
		Private _CodAmbTr_epiAmbTrab_W As AggregateParameter = Nothing
		Private _CodTes_epiAmbTrab_W As AggregateParameter = Nothing
		Private _TipoTabTes_epiAmbTrab_W As AggregateParameter = Nothing
		Private _CodEqiProtec_epiAmbTrab_W As AggregateParameter = Nothing
		Private _EficaciaEpi_epiAmbTrab_W As AggregateParameter = Nothing
		Private _MedProtecao_epiAmbTrab_W As AggregateParameter = Nothing
		Private _CondFuncto_epiAmbTrab_W As AggregateParameter = Nothing
		Private _PrzValid_epiAmbTrab_W As AggregateParameter = Nothing
		Private _PeriodicTroca_epiAmbTrab_W As AggregateParameter = Nothing
		Private _Higienizacao_epiAmbTrab_W As AggregateParameter = Nothing
		Private _DataAlt_epiAmbTrab_W As AggregateParameter = Nothing
		Private _UsrAlt_epiAmbTrab_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears all twelve aggregate slots and then flushes the aggregate parameters from the
		''' Query, keeping the cache and the query in step in the same way as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			Me._CodAmbTr_epiAmbTrab_W = Nothing
			Me._CodTes_epiAmbTrab_W = Nothing
			Me._TipoTabTes_epiAmbTrab_W = Nothing
			Me._CodEqiProtec_epiAmbTrab_W = Nothing
			Me._EficaciaEpi_epiAmbTrab_W = Nothing
			Me._MedProtecao_epiAmbTrab_W = Nothing
			Me._CondFuncto_epiAmbTrab_W = Nothing
			Me._PrzValid_epiAmbTrab_W = Nothing
			Me._PeriodicTroca_epiAmbTrab_W = Nothing
			Me._Higienizacao_epiAmbTrab_W = Nothing
			Me._DataAlt_epiAmbTrab_W = Nothing
			Me._UsrAlt_epiAmbTrab_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

	''' <summary>
	''' The aggregate clause is built on first use and kept for the life of the entity, so its
	''' cached aggregates persist until they are reset.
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
	''' Builds a positional INSERT from the parameter list that CreateParameters appends. The column
	''' list and the placeholder list are made in one loop, so they always have the same length and
	''' order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() as UAUADODB.Command
	
		Dim cmd as UAUADODB.Command = new CommandClass()
		Dim paramBuilder as StringBuilder = new StringBuilder()
		Dim values as StringBuilder = new StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
	
		' Each parameter adds "[column]," to the column list, with its "@" removed, and a "?," to
		' the values list.
		For Each aParam as UAUADODB.Parameter In cmd.Parameters
			paramBuilder.Append("[")
			paramBuilder.Append(aParam.Name.Replace("@",""))
			paramBuilder.Append("],")
			values.Append("?,")
		Next

		' The ToString(0, Length - 1) calls drop the trailing comma. With the twelve parameters
		' the result is "INSERT INTO [EPIAmbTrabalho]
		' ([CodAmbTr_epiAmbTrab],...,[UsrAlt_epiAmbTrab]) VALUES (?,?,?,?,?,?,?,?,?,?,?,?)". An
		' empty list would give Length - 1 = -1, but CreateParameters always appends twelve.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, paramBuilder.ToString(0, paramBuilder.Length - 1), values.ToString(0, values.Length - 1))
	
		Return cmd
	
	End Function
	
	''' <summary>
	''' Builds the update from the same twelve parameters. The SQL text comes from the base
	''' GetSQLUpdate, which receives the command's parameter collection after CreateParameters has
	''' filled it.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() as UAUADODB.Command
	
		Dim cmd as UAUADODB.Command = new CommandClass()		
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Parameters must be appended before GetSQLUpdate runs, because the text is generated from
		' cmd.Parameters.
		Me.CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)			
		Return cmd
	
	End Function
	
	''' <summary>
	''' The delete command carries only the four key parameters, appended in the same order that
	''' LoadByPrimaryKey adds them.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim paramBuilder As StringBuilder = new StringBuilder()
		Dim cmd As UAUADODB.Command = new CommandClass()		
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.CodAmbTr_epiAmbTrab)
		cmd.Parameters.Append(Parameters.CodTes_epiAmbTrab)
		cmd.Parameters.Append(Parameters.TipoTabTes_epiAmbTrab)
		cmd.Parameters.Append(Parameters.CodEqiProtec_epiAmbTrab)
		' The command text first holds the declaration text that CriaDeclaracaoParametros produces
		' for the four key parameters.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The DELETE is appended to the declaration text instead of replacing it. The WHERE part
		' comes from the base GetWherePrimaryKey, as in LoadByPrimaryKey.
		cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "]" & " WHERE " + MyBase.GetWherePrimaryKey()
	
		Return cmd
		
	End Function

	''' <summary>
	''' Appends all twelve column parameters in a fixed order. GetInsertCommand pairs each parameter
	''' with a "?" by position, so reordering these lines changes which column each value is bound
	''' to.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.CodAmbTr_epiAmbTrab)
		cmd.Parameters.Append(Parameters.CodTes_epiAmbTrab)
		cmd.Parameters.Append(Parameters.TipoTabTes_epiAmbTrab)
		cmd.Parameters.Append(Parameters.CodEqiProtec_epiAmbTrab)
		cmd.Parameters.Append(Parameters.EficaciaEpi_epiAmbTrab)
		cmd.Parameters.Append(Parameters.MedProtecao_epiAmbTrab)
		cmd.Parameters.Append(Parameters.CondFuncto_epiAmbTrab)
		cmd.Parameters.Append(Parameters.PrzValid_epiAmbTrab)
		cmd.Parameters.Append(Parameters.PeriodicTroca_epiAmbTrab)
		cmd.Parameters.Append(Parameters.Higienizacao_epiAmbTrab)
		cmd.Parameters.Append(Parameters.DataAlt_epiAmbTrab)
		cmd.Parameters.Append(Parameters.UsrAlt_epiAmbTrab)

	End Sub

	''' <summary>
	''' Lists the four key column names, matched by string. Their order here (CodAmbTr,
	''' CodEqiProtec, CodTes, TipoTabTes) differs from the order in which the parameters are added
	''' elsewhere.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() as String()
	Return New String() {"CodAmbTr_epiAmbTrab", "CodEqiProtec_epiAmbTrab", "CodTes_epiAmbTrab", "TipoTabTes_epiAmbTrab"}
	End Function

	' Function Move Items
	Sub Item(Index As Integer)
		' Moves the cursor to a zero-based row. Index 3 with RowCount 5 rewinds and calls MoveNext
		' three times, landing on the fourth row. Any Index of zero or below rewinds to the first
		' row.
		If Index < MyBase.RowCount Then

			If Index <= 0 Then
				MyBase.Rewind()
			Else
				MyBase.Rewind()
				' The loop runs Index times in all. With RowCount 0 any Index of zero or more
				' fails the test above and goes to the other branch, whose loop from 0 to -2 makes
				' no moves.
				For i As Integer = 0 to Index - 1 Step 1
					MyBase.MoveNext()
				Next
			End If
		Else

			' An Index equal to or past RowCount steps RowCount - 1 times from the first row,
			' which moves to the last row. For RowCount 5 and Index 9 that is four MoveNext
			' calls, not nine.
			MyBase.Rewind()
			For i As Integer = 0 to MyBase.RowCount - 2 Step 1
				MyBase.MoveNext()
			Next
		End If
	End Sub
	
	#Region "Join Functionality"
    ''' <summary>
    ''' Typed wrapper over a DynamicQuery JoinParameter. Conditions live in the JoinParameter's
    ''' JoinConditions dictionary, keyed by column text, and this class only adds per-column caches
    ''' and helpers.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

            ''' <summary>
            ''' The join tear-off checks the dictionary before adding, so unlike the where tear-off
            ''' it never registers the same column key twice.
            ''' </summary>
            <ComVisible(False)> _
            Public Class TearOffJoinParameter

                ''' <summary>
                ''' Takes the JoinParameter itself rather than the JoinClause, so every JoinClause
                ''' built over the same JoinParameter shares its conditions.
                ''' </summary>
                Public Sub New(clause as JoinParameter)
                    Me._clause = clause
                End Sub

				Public ReadOnly Property CodAmbTr_epiAmbTrab() As JoinCondition
					Get
						' The lookup key is the plain column name. If a condition with that key
						' already exists, it is returned unchanged, including an operand set by an
						' earlier AddJoinCondition call.
						If Not Me._clause.JoinConditions.ContainsKey("CodAmbTr_epiAmbTrab") Then
							Dim joinCondition As JoinCondition	
							' New conditions use Equal and the literal table name
							' "EPIAmbTrabalho". They are passed an empty string and Nothing for
							' the other two arguments.
							joinCondition = New JoinCondition("CodAmbTr_epiAmbTrab", Parameters.CodAmbTr_epiAmbTrab, "", WhereParameter.Operand.Equal, False, Nothing, "EPIAmbTrabalho")
							Me._clause.AddJoinCondition(joinCondition)
							Return joinCondition
						Else
							Return Me._clause.JoinConditions("CodAmbTr_epiAmbTrab")
						End If
					End Get
				End Property

				Public ReadOnly Property CodTes_epiAmbTrab() As JoinCondition
					Get
						If Not Me._clause.JoinConditions.ContainsKey("CodTes_epiAmbTrab") Then
							Dim joinCondition As JoinCondition	
							joinCondition = New JoinCondition("CodTes_epiAmbTrab", Parameters.CodTes_epiAmbTrab, "", WhereParameter.Operand.Equal, False, Nothing, "EPIAmbTrabalho")
							Me._clause.AddJoinCondition(joinCondition)
							Return joinCondition
						Else
							Return Me._clause.JoinConditions("CodTes_epiAmbTrab")
						End If
					End Get
				End Property

				Public ReadOnly Property TipoTabTes_epiAmbTrab() As JoinCondition
					Get
						If Not Me._clause.JoinConditions.ContainsKey("TipoTabTes_epiAmbTrab") Then
							Dim joinCondition As JoinCondition	
							joinCondition = New JoinCondition("TipoTabTes_epiAmbTrab", Parameters.TipoTabTes_epiAmbTrab, "", WhereParameter.Operand.Equal, False, Nothing, "EPIAmbTrabalho")
							Me._clause.AddJoinCondition(joinCondition)
							Return joinCondition
						Else
							Return Me._clause.JoinConditions("TipoTabTes_epiAmbTrab")
						End If
					End Get
				End Property

				Public ReadOnly Property CodEqiProtec_epiAmbTrab() As JoinCondition
					Get
						If Not Me._clause.JoinConditions.ContainsKey("CodEqiProtec_epiAmbTrab") Then
							Dim joinCondition As JoinCondition	
							joinCondition = New JoinCondition("CodEqiProtec_epiAmbTrab", Parameters.CodEqiProtec_epiAmbTrab, "", WhereParameter.Operand.Equal, False, Nothing, "EPIAmbTrabalho")
							Me._clause.AddJoinCondition(joinCondition)
							Return joinCondition
						Else
							Return Me._clause.JoinConditions("CodEqiProtec_epiAmbTrab")
						End If
					End Get
				End Property

				Public ReadOnly Property EficaciaEpi_epiAmbTrab() As JoinCondition
					Get
						If Not Me._clause.JoinConditions.ContainsKey("EficaciaEpi_epiAmbTrab") Then
							Dim joinCondition As JoinCondition	
							joinCondition = New JoinCondition("EficaciaEpi_epiAmbTrab", Parameters.EficaciaEpi_epiAmbTrab, "", WhereParameter.Operand.Equal, False, Nothing, "EPIAmbTrabalho")
							Me._clause.AddJoinCondition(joinCondition)
							Return joinCondition
						Else
							Return Me._clause.JoinConditions("EficaciaEpi_epiAmbTrab")
						End If
					End Get
				End Property

				Public ReadOnly Property MedProtecao_epiAmbTrab() As JoinCondition
					Get
						If Not Me._clause.JoinConditions.ContainsKey("MedProtecao_epiAmbTrab") Then
							Dim joinCondition As JoinCondition	
							joinCondition = New JoinCondition("MedProtecao_epiAmbTrab", Parameters.MedProtecao_epiAmbTrab, "", WhereParameter.Operand.Equal, False, Nothing, "EPIAmbTrabalho")
							Me._clause.AddJoinCondition(joinCondition)
							Return joinCondition
						Else
							Return Me._clause.JoinConditions("MedProtecao_epiAmbTrab")
						End If
					End Get
				End Property

				Public ReadOnly Property CondFuncto_epiAmbTrab() As JoinCondition
					Get
						If Not Me._clause.JoinConditions.ContainsKey("CondFuncto_epiAmbTrab") Then
							Dim joinCondition As JoinCondition	
							joinCondition = New JoinCondition("CondFuncto_epiAmbTrab", Parameters.CondFuncto_epiAmbTrab, "", WhereParameter.Operand.Equal, False, Nothing, "EPIAmbTrabalho")
							Me._clause.AddJoinCondition(joinCondition)
							Return joinCondition
						Else
							Return Me._clause.JoinConditions("CondFuncto_epiAmbTrab")
						End If
					End Get
				End Property

				Public ReadOnly Property PrzValid_epiAmbTrab() As JoinCondition
					Get
						If Not Me._clause.JoinConditions.ContainsKey("PrzValid_epiAmbTrab") Then
							Dim joinCondition As JoinCondition	
							joinCondition = New JoinCondition("PrzValid_epiAmbTrab", Parameters.PrzValid_epiAmbTrab, "", WhereParameter.Operand.Equal, False, Nothing, "EPIAmbTrabalho")
							Me._clause.AddJoinCondition(joinCondition)
							Return joinCondition
						Else
							Return Me._clause.JoinConditions("PrzValid_epiAmbTrab")
						End If
					End Get
				End Property

				Public ReadOnly Property PeriodicTroca_epiAmbTrab() As JoinCondition
					Get
						If Not Me._clause.JoinConditions.ContainsKey("PeriodicTroca_epiAmbTrab") Then
							Dim joinCondition As JoinCondition	
							joinCondition = New JoinCondition("PeriodicTroca_epiAmbTrab", Parameters.PeriodicTroca_epiAmbTrab, "", WhereParameter.Operand.Equal, False, Nothing, "EPIAmbTrabalho")
							Me._clause.AddJoinCondition(joinCondition)
							Return joinCondition
						Else
							Return Me._clause.JoinConditions("PeriodicTroca_epiAmbTrab")
						End If
					End Get
				End Property

				Public ReadOnly Property Higienizacao_epiAmbTrab() As JoinCondition
					Get
						If Not Me._clause.JoinConditions.ContainsKey("Higienizacao_epiAmbTrab") Then
							Dim joinCondition As JoinCondition	
							joinCondition = New JoinCondition("Higienizacao_epiAmbTrab", Parameters.Higienizacao_epiAmbTrab, "", WhereParameter.Operand.Equal, False, Nothing, "EPIAmbTrabalho")
							Me._clause.AddJoinCondition(joinCondition)
							Return joinCondition
						Else
							Return Me._clause.JoinConditions("Higienizacao_epiAmbTrab")
						End If
					End Get
				End Property

				Public ReadOnly Property DataAlt_epiAmbTrab() As JoinCondition
					Get
						If Not Me._clause.JoinConditions.ContainsKey("DataAlt_epiAmbTrab") Then
							Dim joinCondition As JoinCondition	
							joinCondition = New JoinCondition("DataAlt_epiAmbTrab", Parameters.DataAlt_epiAmbTrab, "", WhereParameter.Operand.Equal, False, Nothing, "EPIAmbTrabalho")
							Me._clause.AddJoinCondition(joinCondition)
							Return joinCondition
						Else
							Return Me._clause.JoinConditions("DataAlt_epiAmbTrab")
						End If
					End Get
				End Property

				Public ReadOnly Property UsrAlt_epiAmbTrab() As JoinCondition
					Get
						If Not Me._clause.JoinConditions.ContainsKey("UsrAlt_epiAmbTrab") Then
							Dim joinCondition As JoinCondition	
							joinCondition = New JoinCondition("UsrAlt_epiAmbTrab", Parameters.UsrAlt_epiAmbTrab, "", WhereParameter.Operand.Equal, False, Nothing, "EPIAmbTrabalho")
							Me._clause.AddJoinCondition(joinCondition)
							Return joinCondition
						Else
							Return Me._clause.JoinConditions("UsrAlt_epiAmbTrab")
						End If
					End Get
				End Property


                Private _clause as JoinParameter
            End Class
            
            ''' <summary>
            ''' Wraps the given JoinParameter. JoinsProxy.Item creates one of these from each stored
            ''' join parameter.
            ''' </summary>
            Public Sub New(jParameter As JoinParameter)
				Me._joinparameter = jParameter		
			End Sub


            ''' <summary>
            ''' Forwards the column name to the join parameter's list of result columns from the
            ''' joined table.
            ''' </summary>
            Public Sub AddResultColumn(ColumnName As String)
                Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
            End Sub

			''' <summary>
			''' Empties the joined table's result column list through the same join parameter.
			''' </summary>
			Public Sub ClearResultColumn()
				Me._joinparameter.ClearResultColumnFromJoinedTable()
			End Sub	            	

	        ''' <summary>
	        ''' Clears the conditions held by the JoinParameter and sets the cached _J fields
	        ''' of this JoinClause back to Nothing.
	        ''' </summary>
	        Protected Sub ClearJoinConditions()
	            ' The dictionary must be cleared together with the _J slots. TearOff finds
	            ' conditions by key, so cached slots left behind would return conditions that are
	            ' no longer in the dictionary.
	            Me._joinparameter.JoinConditions.Clear()
	            Me._CodAmbTr_epiAmbTrab_J = Nothing
	            Me._CodTes_epiAmbTrab_J = Nothing
	            Me._TipoTabTes_epiAmbTrab_J = Nothing
	            Me._CodEqiProtec_epiAmbTrab_J = Nothing
	            Me._EficaciaEpi_epiAmbTrab_J = Nothing
	            Me._MedProtecao_epiAmbTrab_J = Nothing
	            Me._CondFuncto_epiAmbTrab_J = Nothing
	            Me._PrzValid_epiAmbTrab_J = Nothing
	            Me._PeriodicTroca_epiAmbTrab_J = Nothing
	            Me._Higienizacao_epiAmbTrab_J = Nothing
	            Me._DataAlt_epiAmbTrab_J = Nothing
	            Me._UsrAlt_epiAmbTrab_J = Nothing
	        End Sub
            
            ''' <summary>
            ''' Built on first access from the stored JoinParameter and reused. It holds only that
            ''' reference.
            ''' </summary>
            Public ReadOnly Property TearOff As TearOffJoinParameter
                Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffJoinParameter(Me._joinparameter)
					End If

					Return _tearOff
                End Get
            End Property

       		''' <summary>
       		''' Adds or fetches a join condition for a column, with an optional operand. If the key
       		''' already exists, the stored condition is returned and the operand argument is
       		''' ignored.
       		''' </summary>
       		Public Function AddJoinCondition(fromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional operand As WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition

					Dim param As String
					' With no source clause the key is the parameter name without "@". For
					' example, Parameters.CodTes_epiAmbTrab gives "CodTes_epiAmbTrab", the same
					' key TearOff uses, so both routes return the same condition.
					If fromJoinClause Is Nothing
						param = ColumnParameter.Name.Replace("@","")
					Else
						' With a source clause whose JoinedAlias is T2, the key becomes
						' "[T2].[CodTes_epiAmbTrab]". That key differs from the plain one, so it
						' creates a separate condition.
						param = "[" & fromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
					End If
						
					Dim joinCondition As JoinCondition
					If Not Me._joinparameter.JoinConditions.ContainsKey(param) Then
						' Unlike the TearOff conditions, this one is created with Nothing as the
						' last argument instead of "EPIAmbTrabalho".
						joinCondition = New JoinCondition(param, ColumnParameter, "", operand, False, Nothing, Nothing)
						Me._joinparameter.AddJoinCondition(joinCondition)
					Else
						joinCondition = Me._joinparameter.JoinConditions(param)
					End If

					Return joinCondition

			End Function
            
		''' <summary>
		''' Caches the TearOff condition per JoinClause instance. A new JoinClause from JoinsProxy
		''' starts with empty slots but still finds the existing condition through the shared
		''' dictionary.
		''' </summary>
		Public ReadOnly Property CodAmbTr_epiAmbTrab() As JoinCondition 
			Get
				If _CodAmbTr_epiAmbTrab_J Is Nothing Then
					_CodAmbTr_epiAmbTrab_J = TearOff.CodAmbTr_epiAmbTrab
				End If
				Return _CodAmbTr_epiAmbTrab_J
			End Get
		End Property

		Public ReadOnly Property CodTes_epiAmbTrab() As JoinCondition 
			Get
				If _CodTes_epiAmbTrab_J Is Nothing Then
					_CodTes_epiAmbTrab_J = TearOff.CodTes_epiAmbTrab
				End If
				Return _CodTes_epiAmbTrab_J
			End Get
		End Property

		Public ReadOnly Property TipoTabTes_epiAmbTrab() As JoinCondition 
			Get
				If _TipoTabTes_epiAmbTrab_J Is Nothing Then
					_TipoTabTes_epiAmbTrab_J = TearOff.TipoTabTes_epiAmbTrab
				End If
				Return _TipoTabTes_epiAmbTrab_J
			End Get
		End Property

		Public ReadOnly Property CodEqiProtec_epiAmbTrab() As JoinCondition 
			Get
				If _CodEqiProtec_epiAmbTrab_J Is Nothing Then
					_CodEqiProtec_epiAmbTrab_J = TearOff.CodEqiProtec_epiAmbTrab
				End If
				Return _CodEqiProtec_epiAmbTrab_J
			End Get
		End Property

		Public ReadOnly Property EficaciaEpi_epiAmbTrab() As JoinCondition 
			Get
				If _EficaciaEpi_epiAmbTrab_J Is Nothing Then
					_EficaciaEpi_epiAmbTrab_J = TearOff.EficaciaEpi_epiAmbTrab
				End If
				Return _EficaciaEpi_epiAmbTrab_J
			End Get
		End Property

		Public ReadOnly Property MedProtecao_epiAmbTrab() As JoinCondition 
			Get
				If _MedProtecao_epiAmbTrab_J Is Nothing Then
					_MedProtecao_epiAmbTrab_J = TearOff.MedProtecao_epiAmbTrab
				End If
				Return _MedProtecao_epiAmbTrab_J
			End Get
		End Property

		Public ReadOnly Property CondFuncto_epiAmbTrab() As JoinCondition 
			Get
				If _CondFuncto_epiAmbTrab_J Is Nothing Then
					_CondFuncto_epiAmbTrab_J = TearOff.CondFuncto_epiAmbTrab
				End If
				Return _CondFuncto_epiAmbTrab_J
			End Get
		End Property

		Public ReadOnly Property PrzValid_epiAmbTrab() As JoinCondition 
			Get
				If _PrzValid_epiAmbTrab_J Is Nothing Then
					_PrzValid_epiAmbTrab_J = TearOff.PrzValid_epiAmbTrab
				End If
				Return _PrzValid_epiAmbTrab_J
			End Get
		End Property

		Public ReadOnly Property PeriodicTroca_epiAmbTrab() As JoinCondition 
			Get
				If _PeriodicTroca_epiAmbTrab_J Is Nothing Then
					_PeriodicTroca_epiAmbTrab_J = TearOff.PeriodicTroca_epiAmbTrab
				End If
				Return _PeriodicTroca_epiAmbTrab_J
			End Get
		End Property

		Public ReadOnly Property Higienizacao_epiAmbTrab() As JoinCondition 
			Get
				If _Higienizacao_epiAmbTrab_J Is Nothing Then
					_Higienizacao_epiAmbTrab_J = TearOff.Higienizacao_epiAmbTrab
				End If
				Return _Higienizacao_epiAmbTrab_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_epiAmbTrab() As JoinCondition 
			Get
				If _DataAlt_epiAmbTrab_J Is Nothing Then
					_DataAlt_epiAmbTrab_J = TearOff.DataAlt_epiAmbTrab
				End If
				Return _DataAlt_epiAmbTrab_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_epiAmbTrab() As JoinCondition 
			Get
				If _UsrAlt_epiAmbTrab_J Is Nothing Then
					_UsrAlt_epiAmbTrab_J = TearOff.UsrAlt_epiAmbTrab
				End If
				Return _UsrAlt_epiAmbTrab_J
			End Get
		End Property


            ''' <summary>
            ''' Per-column cache slots for the join properties. ClearJoinConditions sets them back
            ''' to Nothing.
            ''' </summary>
            Private _CodAmbTr_epiAmbTrab_J As JoinCondition = Nothing
		Private _CodTes_epiAmbTrab_J As JoinCondition = Nothing
		Private _TipoTabTes_epiAmbTrab_J As JoinCondition = Nothing
		Private _CodEqiProtec_epiAmbTrab_J As JoinCondition = Nothing
		Private _EficaciaEpi_epiAmbTrab_J As JoinCondition = Nothing
		Private _MedProtecao_epiAmbTrab_J As JoinCondition = Nothing
		Private _CondFuncto_epiAmbTrab_J As JoinCondition = Nothing
		Private _PrzValid_epiAmbTrab_J As JoinCondition = Nothing
		Private _PeriodicTroca_epiAmbTrab_J As JoinCondition = Nothing
		Private _Higienizacao_epiAmbTrab_J As JoinCondition = Nothing
		Private _DataAlt_epiAmbTrab_J As JoinCondition = Nothing
		Private _UsrAlt_epiAmbTrab_J As JoinCondition = Nothing


            ''' <summary>
            ''' The JoinParameter that owns the conditions and result columns. Everything in this
            ''' class reads or changes it.
            ''' </summary>
            Private _joinparameter As JoinParameter
            Private _tearOff As TearOffJoinParameter
            
        End Class
        
        ''' <summary>
        ''' Proxy list of joins registered with the Query. It converts stored join parameters into
        ''' JoinClause objects when they are looked up by alias.
        ''' </summary>
        <ComVisible(False)> _
            Public Class JoinsProxy
            Inherits DynamicQuery.ListJoinsParameter

            Public Sub New()
            
            End Sub
            
            Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                ' A new JoinClause is created on every read. An alias that is not present returns
                ' Nothing, and chaining a member access onto that result raises a
                ' NullReferenceException.
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
            End Property
                        
        End Class
    	
        Private _joins As JoinsProxy = Nothing
        
        
        ''' <summary>
        ''' Creates the proxy on first access and hands it to Query.SetJoins once. Later reads
        ''' return the same proxy without registering it again.
        ''' </summary>
        Public ReadOnly Property Joins() As JoinsProxy
            Get
                If _joins Is Nothing Then
                    _joins = new JoinsProxy()
                    MyBase.Query.SetJoins(_joins)
                End If
            
                Return _joins
            End Get
        End Property
	
	
	#End Region	
	
	''' <summary>
	''' Validation before Insert, Alter and AddNew consists only of the required-field check. The
	''' catch block rethrows the same exception with Throw, which keeps its original stack.
	''' </summary>
	Private Sub ValidaDados(objEPIAmbTrabalhoInfo As EPIAmbTrabalhoInfo)
		Try
			ValidaDadosNotNull(objEPIAmbTrabalhoInfo)

		Catch Ex As Exception
			Throw
		End Try
	End Sub
	Private Sub ValidaDELETE(CodAmbTr_epiAmbTrab As String, CodEqiProtec_epiAmbTrab As String, CodTes_epiAmbTrab As String, TipoTabTes_epiAmbTrab As Int16)
		Try

		Catch Ex As Exception
			Throw
		End Try
	End Sub	
	''' <summary>
	''' Collects the names of required fields that are missing into one comma-terminated list and
	''' raises a single exception for all of them. Value-type fields such as TipoTabTes_epiAmbTrab
	''' and the Boolean flags are never Nothing, so they are not checked here.
	''' </summary>
	Private Sub ValidaDadosNotNull(objEPIAmbTrabalhoInfo As EPIAmbTrabalhoInfo)
		' --------------------------------------------------------------
		' Verificação se algum campo NOT NULL está vazio
		' --------------------------------------------------------------
		Dim campos as String = ""
		Try
			' A reference-type field counts as missing only when it is Nothing. An empty string
			' passes this test.
			If objEPIAmbTrabalhoInfo.CodAmbTr_epiAmbTrab Is Nothing Then
				campos = campos + "CodAmbTr_epiAmbTrab,"
			End If
			If objEPIAmbTrabalhoInfo.CodTes_epiAmbTrab Is Nothing Then
				campos = campos + "CodTes_epiAmbTrab,"
			End If
			If objEPIAmbTrabalhoInfo.CodEqiProtec_epiAmbTrab Is Nothing Then
				campos = campos + "CodEqiProtec_epiAmbTrab,"
			End If
			If objEPIAmbTrabalhoInfo.DataAlt_epiAmbTrab = "#12:00:00 AM#" Then
				campos = campos + "DataAlt_epiAmbTrab,"
			End If
			If objEPIAmbTrabalhoInfo.UsrAlt_epiAmbTrab Is Nothing Then
				campos = campos + "UsrAlt_epiAmbTrab,"
			End If

			' With CodTes_epiAmbTrab and UsrAlt_epiAmbTrab both Nothing, campos is
			' "CodTes_epiAmbTrab,UsrAlt_epiAmbTrab," (trailing comma kept), and
			' ExceptionValoresInvalidos receives "" and that list.
			If Not campos = "" Then
				Throw New ExceptionValoresInvalidos("", campos)
			End If

		Catch Ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Writes an Info object into the loaded row set. If a row with the same key is already loaded,
	''' that row is overwritten; otherwise a new row is added.
	''' </summary>
	Public Overloads Sub AddNew(objEPIAmbTrabalhoInfo As EPIAmbTrabalhoInfo)
		Try
			' Validation runs before any row is added, so an Info object with missing fields
			' leaves the row set unchanged.
			ValidaDados(objEPIAmbTrabalhoInfo)

			' RowCount is converted to Boolean, so any nonzero count takes the search path and
			' zero goes straight to adding a row.
			If MyBase.RowCount Then
				MyBase.FindByPrimaryKey(objEPIAmbTrabalhoInfo)
				' EOF after the search means no loaded row has the key, so a row is added.
				' Otherwise the found row stays current and is the one overwritten below.
				If (Me.DefaultView.EOF) Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

				' All twelve columns are copied onto whichever row is current, either the row just
				' added or the existing row with the same key.
				Me.CodAmbTr_epiAmbTrab = objEPIAmbTrabalhoInfo.CodAmbTr_epiAmbTrab
				Me.CodTes_epiAmbTrab = objEPIAmbTrabalhoInfo.CodTes_epiAmbTrab
				Me.TipoTabTes_epiAmbTrab = objEPIAmbTrabalhoInfo.TipoTabTes_epiAmbTrab
				Me.CodEqiProtec_epiAmbTrab = objEPIAmbTrabalhoInfo.CodEqiProtec_epiAmbTrab
				Me.EficaciaEpi_epiAmbTrab = objEPIAmbTrabalhoInfo.EficaciaEpi_epiAmbTrab
				Me.MedProtecao_epiAmbTrab = objEPIAmbTrabalhoInfo.MedProtecao_epiAmbTrab
				Me.CondFuncto_epiAmbTrab = objEPIAmbTrabalhoInfo.CondFuncto_epiAmbTrab
				Me.PrzValid_epiAmbTrab = objEPIAmbTrabalhoInfo.PrzValid_epiAmbTrab
				Me.PeriodicTroca_epiAmbTrab = objEPIAmbTrabalhoInfo.PeriodicTroca_epiAmbTrab
				Me.Higienizacao_epiAmbTrab = objEPIAmbTrabalhoInfo.Higienizacao_epiAmbTrab
				Me.DataAlt_epiAmbTrab = objEPIAmbTrabalhoInfo.DataAlt_epiAmbTrab
				Me.UsrAlt_epiAmbTrab = objEPIAmbTrabalhoInfo.UsrAlt_epiAmbTrab

		Catch Ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' The base Insert is reached only when validation raises nothing. Any exception is rethrown
	''' unchanged.
	''' </summary>
	Public Sub Insert(objEPIAmbTrabalhoInfo As EPIAmbTrabalhoInfo)
		Try
			ValidaDados(objEPIAmbTrabalhoInfo)
			MyBase.Insert(objEPIAmbTrabalhoInfo)


		Catch Ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Same order as Insert: validate, then pass the whole Info object to the base Alter.
	''' </summary>
	Public Sub Alter(objEPIAmbTrabalhoInfo As EPIAmbTrabalhoInfo)
		Try
			ValidaDados(objEPIAmbTrabalhoInfo)
			MyBase.Alter(objEPIAmbTrabalhoInfo)

		Catch Ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info object that holds only the four key values and hands it to the Info-based
	''' Delete, where ValidaDELETE runs a second time.
	''' </summary>
	Public Sub Delete(CodAmbTr_epiAmbTrab As String, CodEqiProtec_epiAmbTrab As String, CodTes_epiAmbTrab As String, TipoTabTes_epiAmbTrab As Int16)
		Try
			ValidaDELETE(CodAmbTr_epiAmbTrab, CodEqiProtec_epiAmbTrab, CodTes_epiAmbTrab, TipoTabTes_epiAmbTrab)
	
			Dim objEPIAmbTrabalhoInfo As EPIAmbTrabalhoInfo = new EPIAmbTrabalhoInfo()
	
			objEPIAmbTrabalhoInfo.CodAmbTr_epiAmbTrab =	CodAmbTr_epiAmbTrab
			objEPIAmbTrabalhoInfo.CodTes_epiAmbTrab =	CodTes_epiAmbTrab
			objEPIAmbTrabalhoInfo.TipoTabTes_epiAmbTrab =	TipoTabTes_epiAmbTrab
			objEPIAmbTrabalhoInfo.CodEqiProtec_epiAmbTrab =	CodEqiProtec_epiAmbTrab
	
			Delete(objEPIAmbTrabalhoInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes by key through the base class and then removes the same row from the loaded set, so
	''' the in-memory rows match the table without a reload.
	''' </summary>
	Public Sub Delete(objEPIAmbTrabalhoInfo As EPIAmbTrabalhoInfo)

		Dim objEPIAmbTrabalho As EPIAmbTrabalho = new EPIAmbTrabalho()
	
		Try
			ValidaDELETE(objEPIAmbTrabalhoInfo.CodAmbTr_epiAmbTrab, objEPIAmbTrabalhoInfo.CodEqiProtec_epiAmbTrab, objEPIAmbTrabalhoInfo.CodTes_epiAmbTrab, objEPIAmbTrabalhoInfo.TipoTabTes_epiAmbTrab)

			' The base delete runs before the loaded set is touched. If it throws, the local rows
			' are left as they were.
			MyBase.Delete(objEPIAmbTrabalhoInfo)
			If MyBase.RowCount Then
				' The find and delete below move the cursor, so the position and filter are saved
				' here and restored afterwards.
				MyBase.ArmazenarPosicaoEFiltro()

				' A fresh Info object with only the key columns is used for the lookup, so non-key
				' values in the caller's object play no part in the search.
				Dim rowObjEPIAmbTrabalhoInfo As EPIAmbTrabalhoInfo = new EPIAmbTrabalhoInfo()

				rowObjEPIAmbTrabalhoInfo.CodAmbTr_epiAmbTrab =	objEPIAmbTrabalhoInfo.CodAmbTr_epiAmbTrab		
				rowObjEPIAmbTrabalhoInfo.CodTes_epiAmbTrab =	objEPIAmbTrabalhoInfo.CodTes_epiAmbTrab		
				rowObjEPIAmbTrabalhoInfo.TipoTabTes_epiAmbTrab =	objEPIAmbTrabalhoInfo.TipoTabTes_epiAmbTrab		
				rowObjEPIAmbTrabalhoInfo.CodEqiProtec_epiAmbTrab =	objEPIAmbTrabalhoInfo.CodEqiProtec_epiAmbTrab		

				MyBase.FindByPrimaryKey(rowObjEPIAmbTrabalhoInfo)
				' When the key is not among the loaded rows, nothing is removed locally, but the
				' saved position is still restored.
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)						
					' The local removal is followed by AcceptChanges on the current record only.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Runs whenever the search ran, whether or not a row was removed, returning the
				' view to where the caller had it.
				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw

		End Try
		
	End Sub

	Public Function GetInfoData() As EPIAmbTrabalhoInfo
		' A new Info object is created on each call. Its columns are filled from the current row
		' through the typed properties below.
		Dim objEPIAmbTrabalhoInfo As EPIAmbTrabalhoInfo = new EPIAmbTrabalhoInfo()
		' The test fails when the view is at BOF or EOF, which in ADO means there is no current
		' row. In that case the new object is returned without any column copied into it.
		If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then

			objEPIAmbTrabalhoInfo.CodAmbTr_epiAmbTrab	=	CodAmbTr_epiAmbTrab
			objEPIAmbTrabalhoInfo.CodTes_epiAmbTrab	=	CodTes_epiAmbTrab
			objEPIAmbTrabalhoInfo.TipoTabTes_epiAmbTrab	=	TipoTabTes_epiAmbTrab
			objEPIAmbTrabalhoInfo.CodEqiProtec_epiAmbTrab	=	CodEqiProtec_epiAmbTrab
			objEPIAmbTrabalhoInfo.EficaciaEpi_epiAmbTrab	=	EficaciaEpi_epiAmbTrab
			objEPIAmbTrabalhoInfo.MedProtecao_epiAmbTrab	=	MedProtecao_epiAmbTrab
			objEPIAmbTrabalhoInfo.CondFuncto_epiAmbTrab	=	CondFuncto_epiAmbTrab
			objEPIAmbTrabalhoInfo.PrzValid_epiAmbTrab	=	PrzValid_epiAmbTrab
			objEPIAmbTrabalhoInfo.PeriodicTroca_epiAmbTrab	=	PeriodicTroca_epiAmbTrab
			objEPIAmbTrabalhoInfo.Higienizacao_epiAmbTrab	=	Higienizacao_epiAmbTrab
			objEPIAmbTrabalhoInfo.DataAlt_epiAmbTrab	=	DataAlt_epiAmbTrab
			objEPIAmbTrabalhoInfo.UsrAlt_epiAmbTrab	=	UsrAlt_epiAmbTrab
	
		End If

		Return objEPIAmbTrabalhoInfo
	End Function	
	
#Region "Propriedades da Entidade"

	''' <summary>
	''' Per-instance Field holders. Each typed property passes its slot here, together with the
	''' column name, to GetField.
	''' </summary>
	Private Dim fields As New MyFields()
	
	''' <summary>
	''' One Field slot per column. Only the typed and string properties in this class use it.
	''' </summary>
	Private Class MyFields
		Public Property CodAmbTr_epiAmbTrab As Field
		Public Property CodTes_epiAmbTrab As Field
		Public Property TipoTabTes_epiAmbTrab As Field
		Public Property CodEqiProtec_epiAmbTrab As Field
		Public Property EficaciaEpi_epiAmbTrab As Field
		Public Property MedProtecao_epiAmbTrab As Field
		Public Property CondFuncto_epiAmbTrab As Field
		Public Property PrzValid_epiAmbTrab As Field
		Public Property PeriodicTroca_epiAmbTrab As Field
		Public Property Higienizacao_epiAmbTrab As Field
		Public Property DataAlt_epiAmbTrab As Field
		Public Property UsrAlt_epiAmbTrab As Field
	End Class

	''' <summary>
	''' Typed properties read and write the current row through the base GetX and SetX helpers. The
	''' column name literal in each must match ColumnNames.
	''' </summary>
	Public Overridable Property CodAmbTr_epiAmbTrab() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodAmbTr_epiAmbTrab, "CodAmbTr_epiAmbTrab"))
		End Get
		Set
			MyBase.SetString (MyBase.GetField(fields.CodAmbTr_epiAmbTrab, "CodAmbTr_epiAmbTrab"), value) 
		End Set
	End Property		
	Public Overridable Property CodTes_epiAmbTrab() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodTes_epiAmbTrab, "CodTes_epiAmbTrab"))
		End Get
		Set
			MyBase.SetString (MyBase.GetField(fields.CodTes_epiAmbTrab, "CodTes_epiAmbTrab"), value) 
		End Set
	End Property		
	''' <summary>
	''' The key column TipoTabTes_epiAmbTrab is a SmallInt and is handled as Int16 through GetShort
	''' and SetShort.
	''' </summary>
	Public Overridable Property TipoTabTes_epiAmbTrab() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.TipoTabTes_epiAmbTrab, "TipoTabTes_epiAmbTrab"))
		End Get
		Set
			MyBase.SetShort (MyBase.GetField(fields.TipoTabTes_epiAmbTrab, "TipoTabTes_epiAmbTrab"), value) 
		End Set
	End Property		
	Public Overridable Property CodEqiProtec_epiAmbTrab() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodEqiProtec_epiAmbTrab, "CodEqiProtec_epiAmbTrab"))
		End Get
		Set
			MyBase.SetString (MyBase.GetField(fields.CodEqiProtec_epiAmbTrab, "CodEqiProtec_epiAmbTrab"), value) 
		End Set
	End Property		
	''' <summary>
	''' The six Bit columns from here on are exposed as Boolean through GetBoolean and SetBoolean.
	''' </summary>
	Public Overridable Property EficaciaEpi_epiAmbTrab() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.EficaciaEpi_epiAmbTrab, "EficaciaEpi_epiAmbTrab"))
		End Get
		Set
			MyBase.SetBoolean (MyBase.GetField(fields.EficaciaEpi_epiAmbTrab, "EficaciaEpi_epiAmbTrab"), value) 
		End Set
	End Property		
	Public Overridable Property MedProtecao_epiAmbTrab() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.MedProtecao_epiAmbTrab, "MedProtecao_epiAmbTrab"))
		End Get
		Set
			MyBase.SetBoolean (MyBase.GetField(fields.MedProtecao_epiAmbTrab, "MedProtecao_epiAmbTrab"), value) 
		End Set
	End Property		
	Public Overridable Property CondFuncto_epiAmbTrab() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.CondFuncto_epiAmbTrab, "CondFuncto_epiAmbTrab"))
		End Get
		Set
			MyBase.SetBoolean (MyBase.GetField(fields.CondFuncto_epiAmbTrab, "CondFuncto_epiAmbTrab"), value) 
		End Set
	End Property		
	Public Overridable Property PrzValid_epiAmbTrab() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.PrzValid_epiAmbTrab, "PrzValid_epiAmbTrab"))
		End Get
		Set
			MyBase.SetBoolean (MyBase.GetField(fields.PrzValid_epiAmbTrab, "PrzValid_epiAmbTrab"), value) 
		End Set
	End Property		
	Public Overridable Property PeriodicTroca_epiAmbTrab() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.PeriodicTroca_epiAmbTrab, "PeriodicTroca_epiAmbTrab"))
		End Get
		Set
			MyBase.SetBoolean (MyBase.GetField(fields.PeriodicTroca_epiAmbTrab, "PeriodicTroca_epiAmbTrab"), value) 
		End Set
	End Property		
	Public Overridable Property Higienizacao_epiAmbTrab() As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.Higienizacao_epiAmbTrab, "Higienizacao_epiAmbTrab"))
		End Get
		Set
			MyBase.SetBoolean (MyBase.GetField(fields.Higienizacao_epiAmbTrab, "Higienizacao_epiAmbTrab"), value) 
		End Set
	End Property		
	''' <summary>
	''' The only date column. It is read and written as Date through GetDateTime and SetDateTime.
	''' </summary>
	Public Overridable Property DataAlt_epiAmbTrab() As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_epiAmbTrab, "DataAlt_epiAmbTrab"))
		End Get
		Set
			MyBase.SetDateTime (MyBase.GetField(fields.DataAlt_epiAmbTrab, "DataAlt_epiAmbTrab"), value) 
		End Set
	End Property		
	Public Overridable Property UsrAlt_epiAmbTrab() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_epiAmbTrab, "UsrAlt_epiAmbTrab"))
		End Get
		Set
			MyBase.SetString (MyBase.GetField(fields.UsrAlt_epiAmbTrab, "UsrAlt_epiAmbTrab"), value) 
		End Set
	End Property		

#End Region	

#Region "String Properties"

	''' <summary>
	''' String views of each column. A NULL column reads as String.Empty, and assigning String.Empty
	''' writes NULL, so an empty value round-trips as NULL rather than as an empty string.
	''' </summary>
	Public Overridable Property s_CodAmbTr_epiAmbTrab As String
		Get
			If MyBase.IsColumnNull("CodAmbTr_epiAmbTrab") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodAmbTr_epiAmbTrab, "CodAmbTr_epiAmbTrab"))
			End If
		End Get
		Set
   			' Any non-empty value goes through SetStringAsString and then the typed property, so
   			' the same column write path is used as for direct assignment.
   			If String.Empty = value Then
				MyBase.SetColumnNull("CodAmbTr_epiAmbTrab")
			Else
				Me.CodAmbTr_epiAmbTrab = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_CodTes_epiAmbTrab As String
		Get
			If MyBase.IsColumnNull("CodTes_epiAmbTrab") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTes_epiAmbTrab, "CodTes_epiAmbTrab"))
			End If
		End Get
		Set
   			If String.Empty = value Then
				MyBase.SetColumnNull("CodTes_epiAmbTrab")
			Else
				Me.CodTes_epiAmbTrab = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Reads convert the Int16 value with GetShortAsString. A write such as "7" is converted by
	''' SetShortAsString and stored through TipoTabTes_epiAmbTrab.
	''' </summary>
	Public Overridable Property s_TipoTabTes_epiAmbTrab As String
		Get
			If MyBase.IsColumnNull("TipoTabTes_epiAmbTrab") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.TipoTabTes_epiAmbTrab, "TipoTabTes_epiAmbTrab"))
			End If
		End Get
		Set
   			If String.Empty = value Then
				MyBase.SetColumnNull("TipoTabTes_epiAmbTrab")
			Else
				Me.TipoTabTes_epiAmbTrab = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_CodEqiProtec_epiAmbTrab As String
		Get
			If MyBase.IsColumnNull("CodEqiProtec_epiAmbTrab") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodEqiProtec_epiAmbTrab, "CodEqiProtec_epiAmbTrab"))
			End If
		End Get
		Set
   			If String.Empty = value Then
				MyBase.SetColumnNull("CodEqiProtec_epiAmbTrab")
			Else
				Me.CodEqiProtec_epiAmbTrab = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Boolean columns are converted to and from text by GetBooleanAsString and SetBooleanAsString.
	''' An empty string writes NULL instead of False.
	''' </summary>
	Public Overridable Property s_EficaciaEpi_epiAmbTrab As String
		Get
			If MyBase.IsColumnNull("EficaciaEpi_epiAmbTrab") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.EficaciaEpi_epiAmbTrab, "EficaciaEpi_epiAmbTrab"))
			End If
		End Get
		Set
   			If String.Empty = value Then
				MyBase.SetColumnNull("EficaciaEpi_epiAmbTrab")
			Else
				Me.EficaciaEpi_epiAmbTrab = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_MedProtecao_epiAmbTrab As String
		Get
			If MyBase.IsColumnNull("MedProtecao_epiAmbTrab") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.MedProtecao_epiAmbTrab, "MedProtecao_epiAmbTrab"))
			End If
		End Get
		Set
   			If String.Empty = value Then
				MyBase.SetColumnNull("MedProtecao_epiAmbTrab")
			Else
				Me.MedProtecao_epiAmbTrab = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_CondFuncto_epiAmbTrab As String
		Get
			If MyBase.IsColumnNull("CondFuncto_epiAmbTrab") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.CondFuncto_epiAmbTrab, "CondFuncto_epiAmbTrab"))
			End If
		End Get
		Set
   			If String.Empty = value Then
				MyBase.SetColumnNull("CondFuncto_epiAmbTrab")
			Else
				Me.CondFuncto_epiAmbTrab = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_PrzValid_epiAmbTrab As String
		Get
			If MyBase.IsColumnNull("PrzValid_epiAmbTrab") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.PrzValid_epiAmbTrab, "PrzValid_epiAmbTrab"))
			End If
		End Get
		Set
   			If String.Empty = value Then
				MyBase.SetColumnNull("PrzValid_epiAmbTrab")
			Else
				Me.PrzValid_epiAmbTrab = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_PeriodicTroca_epiAmbTrab As String
		Get
			If MyBase.IsColumnNull("PeriodicTroca_epiAmbTrab") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.PeriodicTroca_epiAmbTrab, "PeriodicTroca_epiAmbTrab"))
			End If
		End Get
		Set
   			If String.Empty = value Then
				MyBase.SetColumnNull("PeriodicTroca_epiAmbTrab")
			Else
				Me.PeriodicTroca_epiAmbTrab = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Higienizacao_epiAmbTrab As String
		Get
			If MyBase.IsColumnNull("Higienizacao_epiAmbTrab") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Higienizacao_epiAmbTrab, "Higienizacao_epiAmbTrab"))
			End If
		End Get
		Set
   			If String.Empty = value Then
				MyBase.SetColumnNull("Higienizacao_epiAmbTrab")
			Else
				Me.Higienizacao_epiAmbTrab = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' The date column uses GetDateTimeAsString for reads and SetDateTimeAsString for writes. Empty
	''' text clears the column to NULL.
	''' </summary>
	Public Overridable Property s_DataAlt_epiAmbTrab As String
		Get
			If MyBase.IsColumnNull("DataAlt_epiAmbTrab") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_epiAmbTrab, "DataAlt_epiAmbTrab"))
			End If
		End Get
		Set
   			If String.Empty = value Then
				MyBase.SetColumnNull("DataAlt_epiAmbTrab")
			Else
				Me.DataAlt_epiAmbTrab = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same pattern as the other string views. Writing "" sets UsrAlt_epiAmbTrab to NULL, whereas
	''' Nothing in an Info object is what ValidaDadosNotNull rejects.
	''' </summary>
	Public Overridable Property s_UsrAlt_epiAmbTrab As String
		Get
			If MyBase.IsColumnNull("UsrAlt_epiAmbTrab") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_epiAmbTrab, "UsrAlt_epiAmbTrab"))
			End If
		End Get
		Set
   			If String.Empty = value Then
				MyBase.SetColumnNull("UsrAlt_epiAmbTrab")
			Else
				Me.UsrAlt_epiAmbTrab = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

#End Region	

End Class
