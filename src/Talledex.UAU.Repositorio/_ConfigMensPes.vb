' Maps the ConfigMensPes table onto a SqlClientEntity. Typed properties read and write the current
' row, and the insert, update and delete builders bind the columns as ADODB parameters. Queries
' are assembled by reading properties on Where, Aggregate and Joins, and each such read can
' register a parameter or join condition with the shared Query object, so a plain property read
' has a side effect and the Reset methods exist to start over. The composite key NumTexto_cmp plus
' TipoCli_cmp drives GetDeleteCommand, LoadByPrimaryKey, AddNew and Delete. AddNew, Insert and
' Alter first pass a ConfigMensPesInfo through ValidaDados, and GetInfoData copies the current row
' back into one.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
''' <summary>
''' Abstract base for the ConfigMensPes entity. All SQL text built here uses QuerySource as the
''' table name.
''' </summary>
Public MustInherit Class _ConfigMensPes
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource is set before any clause exists, because every AddWhereParemeter call and
		' every statement built in this class reads it.
		Me.QuerySource = "ConfigMensPes"
	End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Hands out where parameters for the five columns of the owning entity. Instances are made
    ''' only through the Where property, so each entity has one.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is made on first use and then reused, but its own properties are not
        ''' cached.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
		<ComVisible(False)> Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumTexto_cmp() As WhereParameter
				Get
					' Each read of a tear-off property builds a fresh Equal parameter and appends
					' it to the entity's query. Reading NumTexto_cmp here twice therefore
					' registers two conditions on the same column, for when a column needs more
					' than one.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTexto_cmp, Parameters.NumTexto_cmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FisJur_cmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.FisJur_cmp, Parameters.FisJur_cmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCli_cmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCli_cmp, Parameters.TipoCli_cmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Padrao_cmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Padrao_cmp, Parameters.Padrao_cmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TextoCont_cmp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TextoCont_cmp, Parameters.TextoCont_cmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Unlike the tear-off, this property registers its parameter only on the first read and
		''' returns that same object until WhereClauseReset. Setting values on it twice changes one
		''' condition instead of adding a second.
		''' </summary>
		Public ReadOnly Property NumTexto_cmp() As WhereParameter 
			Get
				If _NumTexto_cmp_W Is Nothing Then
					_NumTexto_cmp_W = TearOff.NumTexto_cmp
				End If
				Return _NumTexto_cmp_W
			End Get
		End Property

		Public ReadOnly Property FisJur_cmp() As WhereParameter 
			Get
				If _FisJur_cmp_W Is Nothing Then
					_FisJur_cmp_W = TearOff.FisJur_cmp
				End If
				Return _FisJur_cmp_W
			End Get
		End Property

		Public ReadOnly Property TipoCli_cmp() As WhereParameter 
			Get
				If _TipoCli_cmp_W Is Nothing Then
					_TipoCli_cmp_W = TearOff.TipoCli_cmp
				End If
				Return _TipoCli_cmp_W
			End Get
		End Property

		Public ReadOnly Property Padrao_cmp() As WhereParameter 
			Get
				If _Padrao_cmp_W Is Nothing Then
					_Padrao_cmp_W = TearOff.Padrao_cmp
				End If
				Return _Padrao_cmp_W
			End Get
		End Property

		Public ReadOnly Property TextoCont_cmp() As WhereParameter 
			Get
				If _TextoCont_cmp_W Is Nothing Then
					_TextoCont_cmp_W = TearOff.TextoCont_cmp
				End If
				Return _TextoCont_cmp_W
			End Get
		End Property

		Private _NumTexto_cmp_W As WhereParameter = Nothing
		Private _FisJur_cmp_W As WhereParameter = Nothing
		Private _TipoCli_cmp_W As WhereParameter = Nothing
		Private _Padrao_cmp_W As WhereParameter = Nothing
		Private _TextoCont_cmp_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the five cached parameters and flushes the query's where list together. Clearing
		''' only the cache would leave the old conditions in the query. Flushing only the query
		''' would leave cached parameters that a later read returns although they are no longer
		''' registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumTexto_cmp_W = Nothing
		_FisJur_cmp_W = Nothing
		_TipoCli_cmp_W = Nothing
		_Padrao_cmp_W = Nothing
		_TextoCont_cmp_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class	

    ''' <summary>
    ''' Created once per entity, so the cached parameters inside the WhereClause survive between
    ''' reads.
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
    ''' Same pattern as WhereClause, but for aggregate parameters. AddAggregateParameter is called
    ''' without a QuerySource.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

	#Region "AggregateParameter TearOff's"
		<ComVisible(False)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
		Public ReadOnly Property NumTexto_cmp() As AggregateParameter
			Get
				' As with the where tear-offs, every read creates and registers another aggregate
				' parameter.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTexto_cmp, Parameters.NumTexto_cmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property FisJur_cmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FisJur_cmp, Parameters.FisJur_cmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoCli_cmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCli_cmp, Parameters.TipoCli_cmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Padrao_cmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Padrao_cmp, Parameters.Padrao_cmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TextoCont_cmp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TextoCont_cmp, Parameters.TextoCont_cmp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Registered once and cached until AggregateClauseReset clears it.
		''' </summary>
		Public ReadOnly Property NumTexto_cmp() As AggregateParameter 
			Get
				If _NumTexto_cmp_W Is Nothing Then
					_NumTexto_cmp_W = TearOff.NumTexto_cmp
				End If
				Return _NumTexto_cmp_W
			End Get
		End Property

		Public ReadOnly Property FisJur_cmp() As AggregateParameter 
			Get
				If _FisJur_cmp_W Is Nothing Then
					_FisJur_cmp_W = TearOff.FisJur_cmp
				End If
				Return _FisJur_cmp_W
			End Get
		End Property

		Public ReadOnly Property TipoCli_cmp() As AggregateParameter 
			Get
				If _TipoCli_cmp_W Is Nothing Then
					_TipoCli_cmp_W = TearOff.TipoCli_cmp
				End If
				Return _TipoCli_cmp_W
			End Get
		End Property

		Public ReadOnly Property Padrao_cmp() As AggregateParameter 
			Get
				If _Padrao_cmp_W Is Nothing Then
					_Padrao_cmp_W = TearOff.Padrao_cmp
				End If
				Return _Padrao_cmp_W
			End Get
		End Property

		Public ReadOnly Property TextoCont_cmp() As AggregateParameter 
			Get
				If _TextoCont_cmp_W Is Nothing Then
					_TextoCont_cmp_W = TearOff.TextoCont_cmp
				End If
				Return _TextoCont_cmp_W
			End Get
		End Property

		Private _NumTexto_cmp_W As AggregateParameter = Nothing
		Private _FisJur_cmp_W As AggregateParameter = Nothing
		Private _TipoCli_cmp_W As AggregateParameter = Nothing
		Private _Padrao_cmp_W As AggregateParameter = Nothing
		Private _TextoCont_cmp_W As AggregateParameter = Nothing

		''' <summary>
		''' Pairs the cache clear with FlushAggregateParameters for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumTexto_cmp_W = Nothing
		_FisJur_cmp_W = Nothing
		_TipoCli_cmp_W = Nothing
		_Padrao_cmp_W = Nothing
		_TextoCont_cmp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	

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
	''' Builds an INSERT that covers every parameter CreateParameters appends, using positional ?
	''' markers.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        
		Dim cmd as Command = new UAUADODB.CommandClass()
        
        Dim field as System.Text.StringBuilder = new System.Text.StringBuilder()
        Dim fieldParameters as System.Text.StringBuilder = new System.Text.StringBuilder()
        
        cmd.CommandType = CommandTypeEnum.adCmdText
    
    	' CreateParameters fixes the order. The column list and the ? markers are both generated
    	' from that same order, which keeps each value bound to its column.
    	Me.CreateParameters(cmd)
        
        Dim p as UAUADODB.Parameter
        ' For the parameter named @NumTexto_cmp, one pass adds [NumTexto_cmp], to field and ?, to
        ' fieldParameters.
        For Each p in cmd.Parameters
            field.Append("[")
            field.Append(p.Name.Replace("@",""))
            field.Append("],")

            fieldParameters.Append("?,")
        Next 

        ' ToString(0, Length - 1) drops the trailing comma. With the five parameters the text
        ' becomes INSERT INTO [ConfigMensPes]
        ' ([NumTexto_cmp],[FisJur_cmp],[TipoCli_cmp],[Padrao_cmp],[TextoCont_cmp]) VALUES
        ' (?,?,?,?,?). An empty parameter list would give a length of -1 and make ToString throw.
        cmd.CommandText = string.format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", [QuerySource], field.ToString(0, field.Length-1), _
                fieldParameters.ToString(0, fieldParameters.Length -1))

		Return cmd

	End Function

	''' <summary>
	''' The UPDATE text comes from the base GetSQLUpdate, which receives the same five parameters in
	''' CreateParameters order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        
        cmd.CommandType = CommandTypeEnum.adCmdText
    
    	Me.CreateParameters(cmd)
    	
    	cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
    	
    	Return cmd

	End Function	
	
	''' <summary>
	''' Binds only the two key columns, in the same order GetPrimaryKeyFields returns them.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
    
        Dim cmd as Command = new UAUADODB.CommandClass() 
    

        cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.NumTexto_cmp)
		cmd.Parameters.Append(Parameters.TipoCli_cmp)

		' Whatever CriaDeclaracaoParametros returns for these two parameters comes first. The
		' DELETE is then appended with +=, so both travel in one command text.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

		return cmd

	End Function	

	''' <summary>
	''' The single place that decides which columns insert and update bind and in what order.
	''' GetInsertCommand's column list follows this order exactly.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.NumTexto_cmp)
		cmd.Parameters.Append(Parameters.FisJur_cmp)
		cmd.Parameters.Append(Parameters.TipoCli_cmp)
		cmd.Parameters.Append(Parameters.Padrao_cmp)
		cmd.Parameters.Append(Parameters.TextoCont_cmp)

	End Sub		

	''' <summary>
	''' The composite key. Its order, NumTexto_cmp then TipoCli_cmp, matches the parameters appended
	''' in GetDeleteCommand and LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() { ColumnNames.NumTexto_cmp, _
									ColumnNames.TipoCli_cmp  }

	End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward Index times, so each call costs up to
    ''' RowCount moves. Index 3 lands on the fourth row, and Index 0 or less lands on the first. An
    ''' Index at or past RowCount steps RowCount - 1 times, to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim idx as Integer

        ' With RowCount 0, any Index of 0 or more takes this branch. The loop from 0 to -2 runs no
        ' times, so the method only rewinds.
        If index >= Me.RowCount Then
        	Me.Rewind()
        
            For idx = 0 to Me.RowCount - 2
                Me.MoveNext()
            Next
            
            Return
        End If
        
        If index <= 0 Then 
        	Me.Rewind()
        	
        	return
        End If

        Me.Rewind()
        
        For idx = 0 to index - 1
            Me.MoveNext()
        Next

        return
    End Sub


    ''' <summary>
    ''' SetJoins is called only on the first read. Later reads return the same proxy instance
    ''' without calling it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

	Private _joins as JoinsProxy = Nothing


#Region "Metodos Customizados Uau"

    ''' <summary>
    ''' Shared validation step for AddNew, Insert and Alter. The bare Throw passes any exception
    ''' from ValidaDadosNotNull on unchanged, with its original stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConfigMensPesInfo as ConfigMensPesInfo)

        try

			
            ValidaDadosNotNull(objConfigMensPesInfo)
            

        catch ex as Exception

            

            Throw


        end try

    End Sub


    Private Sub ValidaDELETE(ByVal NumTexto_cmp As System.Int16, ByVal TipoCli_cmp As System.Byte)
        
    End Sub

	''' <summary>
	''' Only TextoCont_cmp is tested for Nothing. Failing field names are joined with a trailing
	''' comma, so a missing text raises ExceptionValoresInvalidos with "TextoCont_cmp," as its
	''' second argument.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objConfigMensPesInfo as ConfigMensPesInfo)

        Dim campos as String = ""
		
        Try

			
			If objConfigMensPesInfo.TextoCont_cmp Is Nothing Then 
				campos += "TextoCont_cmp," 
			End If
			


            If campos <> "" then

                Throw New ExceptionValoresInvalidos("", campos)

            End If

			

        Catch ex as Exception

            

            Throw


        End Try

    End Sub


    ''' <summary>
    ''' Adds or updates a row in the loaded recordset, keyed by NumTexto_cmp and TipoCli_cmp, then
    ''' copies all five fields from the info.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConfigMensPesInfo as ConfigMensPesInfo)

        Try

            ' Valida Nulos
            ValidaDados(objConfigMensPesInfo)

            ' An empty recordset cannot already hold the key, so a row is added without searching.
            If Me.RowCount = 0 then
                MyBase.AddNew()
            Else
                ' FindByPrimaryKey moves the cursor. Landing on EOF means the key is absent and a
                ' new row is appended; otherwise the found row stays current and the assignments
                ' below overwrite it. For example, with key (3, 1) already loaded, AddNew with key
                ' (3, 1) edits that row rather than adding a second one.
                Me.FindByPrimaryKey(objConfigMensPesInfo)
                If Me.DefaultView.EOF then
                    MyBase.AddNew()
                End If
            End If

            Me.NumTexto_cmp = objConfigMensPesInfo.NumTexto_cmp
            Me.FisJur_cmp = objConfigMensPesInfo.FisJur_cmp
            Me.TipoCli_cmp = objConfigMensPesInfo.TipoCli_cmp
            ' A null Padrao_cmp on the info becomes a column null instead of being written as a
            ' number.
            If objConfigMensPesInfo.IsColumnNull(objConfigMensPesInfo.ColumnNames().Padrao_cmp) then
                Me.SetColumnNull(objConfigMensPesInfo.ColumnNames().Padrao_cmp)
            Else
                Me.Padrao_cmp = objConfigMensPesInfo.Padrao_cmp
            End If
            Me.TextoCont_cmp = objConfigMensPesInfo.TextoCont_cmp


        Catch ex as Exception

            Throw


        End Try

    End Sub

    ''' <summary>
    ''' ValidaDados runs first, so the base Insert is never called when TextoCont_cmp is missing.
    ''' </summary>
    Public Sub Insert(ByVal objConfigMensPesInfo as ConfigMensPesInfo)

        Try

           
            ' Valida Nulos
            ValidaDados(objConfigMensPesInfo)

            MyBase.Insert(objConfigMensPesInfo)


        Catch ex as Exception

            Throw


        End Try

    End Sub

    ''' <summary>
    ''' Same order as Insert: the base Alter is reached only after validation passes.
    ''' </summary>
    Public Sub Alter(ByVal objConfigMensPesInfo as ConfigMensPesInfo)

        Try

           
            ' Valida Nulos
            ValidaDados(objConfigMensPesInfo)

            MyBase.Alter(objConfigMensPesInfo)


        Catch ex as Exception

            Throw


        End Try

    End Sub

    ''' <summary>
    ''' Builds an info holding only the two key fields and hands it to the other overload. The
    ''' remaining fields keep their defaults, which the key-based delete does not read.
    ''' </summary>
    Public Sub Delete(ByVal NumTexto_cmp As System.Int16, ByVal TipoCli_cmp As System.Byte)

        Try

           
            ' Valida Exclusao
            ValidaDELETE(NumTexto_cmp, TipoCli_cmp)

            Dim objConfigMensPesInfo as New ConfigMensPesInfo()
            objConfigMensPesInfo.NumTexto_cmp = NumTexto_cmp
            objConfigMensPesInfo.TipoCli_cmp = TipoCli_cmp
            Delete(objConfigMensPesInfo)


        Catch ex as Exception

            Throw


        End Try

    End Sub


    ''' <summary>
    ''' Deletes through the base class, then removes the same row from the loaded recordset if it is
    ''' present there.
    ''' </summary>
    Public Sub Delete(ByVal objConfigMensPesInfo as ConfigMensPesInfo)

		Dim [myclass] As new ConfigMensPes()

		Try


            ' Valida Exclusao
            ValidaDELETE(objConfigMensPesInfo.NumTexto_cmp, objConfigMensPesInfo.TipoCli_cmp)
			MyBase.Delete(objConfigMensPesInfo)

            ' With no rows loaded there is nothing local to remove, so the save and restore of
            ' position are skipped as well.
            If Me.RowCount = 0 Then
                Exit Sub
            End If
            
            ' FindByPrimaryKey below moves the cursor. ArmazenarPosicaoEFiltro is therefore called
            ' before it and RestaurarPosicaoFiltro after the removal, bracketing the search.
            Me.ArmazenarPosicaoEFiltro()

			Dim BuscarInfo As ConfigMensPesInfo = New ConfigMensPesInfo()
            BuscarInfo.NumTexto_cmp = objConfigMensPesInfo.NumTexto_cmp
            BuscarInfo.TipoCli_cmp = objConfigMensPesInfo.TipoCli_cmp

            ' Searches with a fresh info carrying only the key fields, not with the caller's
            ' object.
            Me.FindByPrimaryKey(BuscarInfo)

            If Not(Me.DefaultView.EOF) Then
                ' Removes only the current row found by the search, and AcceptChanges is applied
                ' to that same current row alone.
                Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                Me.AcceptChanges(AffectEnum.adAffectCurrent)
            End If

            Me.RestaurarPosicaoFiltro()

        Catch ex as Exception

            Throw

        End Try

    End Sub

    Public Function GetInfoData() As ConfigMensPesInfo

        Dim myInfo as ConfigMensPesInfo = new ConfigMensPesInfo()

        ' Only a recordset with no current row (BOF or EOF true) skips the copy and returns an
        ' info with default values.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) then

			myInfo.NumTexto_cmp = Me.NumTexto_cmp
			myInfo.FisJur_cmp = Me.FisJur_cmp
			myInfo.TipoCli_cmp = Me.TipoCli_cmp

			' A null Padrao_cmp leaves the info's default in place, while the other four fields
			' are copied as read.
			If Not Me.IsColumnNull(ColumnNames.Padrao_cmp) Then
				myInfo.Padrao_cmp = Me.Padrao_cmp
			End If
			myInfo.TextoCont_cmp = Me.TextoCont_cmp

        End If

        Return myInfo

    End Function

#End Region

	''' <summary>
	''' Every property here calls CriaADODBAParameter again on each read instead of caching one
	''' parameter. That lets the same column be appended to several commands or parameter lists.
	''' </summary>
	<ComVisible(False)> Public class Parameters
	
		Public Shared ReadOnly Property NumTexto_cmp() As UAUADODB.Parameter 
			Get
				' The numeric columns pass a size of 0; only TextoCont_cmp supplies a length.
				Return UAUADODBUtil.CriaADODBAParameter("@NumTexto_cmp", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property FisJur_cmp() As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@FisJur_cmp", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoCli_cmp() As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoCli_cmp", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Padrao_cmp() As UAUADODB.Parameter 
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Padrao_cmp", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TextoCont_cmp() As UAUADODB.Parameter 
			Get
				' 1073741823 is 2^30 - 1.
				Return UAUADODBUtil.CriaADODBAParameter("@TextoCont_cmp", SqlDbType.NText, 1073741823)
			End Get
		End Property

	End Class
	
	
	''' <summary>
	''' Wraps one JoinParameter and offers per-column join conditions on it, along with its list of
	''' result columns.
	''' </summary>
	<ComVisible(False)> Public class JoinClause
	
	   
	   	Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
        End Sub

		
		Public ReadOnly Property TearOff() As TearOffJoinParameter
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
		''' Clears the condition dictionary and the five cached conditions together. Otherwise a
		''' cached property would return a condition no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumTexto_cmp_J = Nothing
            Me._FisJur_cmp_J = Nothing
            Me._TipoCli_cmp_J = Nothing
            Me._Padrao_cmp_J = Nothing
            Me._TextoCont_cmp_J = Nothing
        End Sub

		''' <summary>
        ''' Cria novos JoinParameter com base no Parameter informado e permite definir
        ''' o JON entre Joins.
        ''' </summary>
        '''<param name="FromJoinClause">
        ''' Join de origem, o join atual será incluido a partir deste 'Join',
        ''' caso voce tenha feito algum join com uma entidade previamente. 
        ''' </param>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
            Dim retorno as JoinCondition
            Dim nick as String
            ' Builds the dictionary key. Without FromJoinClause, @NumTexto_cmp gives NumTexto_cmp.
            ' With a FromJoinClause whose alias is C it gives [C].[NumTexto_cmp].
            If FromJoinClause Is Nothing  Then
                nick = ColumnParameter.Name.Replace("@", "")
            Else
                nick = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' A repeated key returns the existing condition, and the Operand passed on the repeat
            ' call is ignored.
            If Me._joinparameter.JoinConditions.ContainsKey(nick) Then

                retorno = Me._joinparameter.JoinConditions(nick)
            Else
                retorno = New JoinCondition(nick, ColumnParameter,"", Operand, False, Nothing, Nothing)

                Me._joinparameter.AddJoinCondition(retorno )
            End If
            Return retorno
        End Function

		''' <summary>
		''' The cache lives in this JoinClause instance. JoinsProxy builds a new wrapper on each
		''' lookup, but the tear-off still finds the earlier condition in JoinConditions.
		''' </summary>
		Public ReadOnly Property NumTexto_cmp() As JoinCondition
				Get
					If _NumTexto_cmp_J Is Nothing Then
						_NumTexto_cmp_J	= TearOff.NumTexto_cmp
					End If
					Return _NumTexto_cmp_J				
				End Get
		End Property
		
		Public ReadOnly Property FisJur_cmp() As JoinCondition
				Get
					If _FisJur_cmp_J Is Nothing Then
						_FisJur_cmp_J	= TearOff.FisJur_cmp
					End If
					Return _FisJur_cmp_J				
				End Get
		End Property
		
		Public ReadOnly Property TipoCli_cmp() As JoinCondition
				Get
					If _TipoCli_cmp_J Is Nothing Then
						_TipoCli_cmp_J	= TearOff.TipoCli_cmp
					End If
					Return _TipoCli_cmp_J				
				End Get
		End Property
		
		Public ReadOnly Property Padrao_cmp() As JoinCondition
				Get
					If _Padrao_cmp_J Is Nothing Then
						_Padrao_cmp_J	= TearOff.Padrao_cmp
					End If
					Return _Padrao_cmp_J				
				End Get
		End Property
		
		Public ReadOnly Property TextoCont_cmp() As JoinCondition
				Get
					If _TextoCont_cmp_J Is Nothing Then
						_TextoCont_cmp_J	= TearOff.TextoCont_cmp
					End If
					Return _TextoCont_cmp_J				
				End Get
		End Property
		
		#Region "JoinParameter TearOff's"
			<ComVisible(False)> Public class TearOffJoinParameter
				Public Sub New(ByVal clause As JoinParameter)
					Me._clause = clause
				End Sub
				
	
				Public ReadOnly Property NumTexto_cmp() As JoinCondition
					Get
						
						' Unlike the where tear-offs, this checks the dictionary first, so each
						' column gets at most one condition per JoinParameter. The key is the bare
						' column name, the same key AddJoinCondition produces when FromJoinClause
						' is Nothing, so both paths share one entry.
						If _clause.JoinConditions.ContainsKey(ColumnNames.NumTexto_cmp) then
							Return  _clause.JoinConditions(ColumnNames.NumTexto_cmp )
						Else
							' The last argument ties the new condition to the ConfigMensPes table.
							Dim where As JoinCondition = New JoinCondition(ColumnNames.NumTexto_cmp, Parameters.NumTexto_cmp,"",WhereParameter.Operand.Equal,False, Nothing, "ConfigMensPes")
							Me._clause.AddJoinCondition(where )
							Return where
						End If
					End Get
				End Property

				Public ReadOnly Property FisJur_cmp() As JoinCondition
					Get
						
						If _clause.JoinConditions.ContainsKey(ColumnNames.FisJur_cmp) then
							Return  _clause.JoinConditions(ColumnNames.FisJur_cmp )
						Else
							Dim where As JoinCondition = New JoinCondition(ColumnNames.FisJur_cmp, Parameters.FisJur_cmp,"",WhereParameter.Operand.Equal,False, Nothing, "ConfigMensPes")
							Me._clause.AddJoinCondition(where )
							Return where
						End If
					End Get
				End Property

				Public ReadOnly Property TipoCli_cmp() As JoinCondition
					Get
						
						If _clause.JoinConditions.ContainsKey(ColumnNames.TipoCli_cmp) then
							Return  _clause.JoinConditions(ColumnNames.TipoCli_cmp )
						Else
							Dim where As JoinCondition = New JoinCondition(ColumnNames.TipoCli_cmp, Parameters.TipoCli_cmp,"",WhereParameter.Operand.Equal,False, Nothing, "ConfigMensPes")
							Me._clause.AddJoinCondition(where )
							Return where
						End If
					End Get
				End Property

				Public ReadOnly Property Padrao_cmp() As JoinCondition
					Get
						
						If _clause.JoinConditions.ContainsKey(ColumnNames.Padrao_cmp) then
							Return  _clause.JoinConditions(ColumnNames.Padrao_cmp )
						Else
							Dim where As JoinCondition = New JoinCondition(ColumnNames.Padrao_cmp, Parameters.Padrao_cmp,"",WhereParameter.Operand.Equal,False, Nothing, "ConfigMensPes")
							Me._clause.AddJoinCondition(where )
							Return where
						End If
					End Get
				End Property

				Public ReadOnly Property TextoCont_cmp() As JoinCondition
					Get
						
						If _clause.JoinConditions.ContainsKey(ColumnNames.TextoCont_cmp) then
							Return  _clause.JoinConditions(ColumnNames.TextoCont_cmp )
						Else
							Dim where As JoinCondition = New JoinCondition(ColumnNames.TextoCont_cmp, Parameters.TextoCont_cmp,"",WhereParameter.Operand.Equal,False, Nothing, "ConfigMensPes")
							Me._clause.AddJoinCondition(where )
							Return where
						End If
					End Get
				End Property

				Private _clause as JoinParameter
			End Class
			#End Region	

		Private _NumTexto_cmp_J As JoinCondition = Nothing
		Private _FisJur_cmp_J As JoinCondition = Nothing
		Private _TipoCli_cmp_J As JoinCondition = Nothing
		Private _Padrao_cmp_J As JoinCondition = Nothing
		Private _TextoCont_cmp_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter = Nothing
        Private _tearOff As TearOffJoinParameter = Nothing
    End Class
	
    <ComVisible(False)> Public class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Shadows the base indexer to wrap the stored JoinParameter in a new JoinClause on every
        ''' call. An unknown alias returns Nothing, which callers must check before use.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause

            Get

                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
    

	''' <summary>
	''' The column names as constants, used as field keys, null checks and join-condition keys
	''' throughout this class.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames
	
		Public Const NumTexto_cmp As String = "NumTexto_cmp"
		Public Const FisJur_cmp As String = "FisJur_cmp"
		Public Const TipoCli_cmp As String = "TipoCli_cmp"
		Public Const Padrao_cmp As String = "Padrao_cmp"
		Public Const TextoCont_cmp As String = "TextoCont_cmp"

	End Class

	''' <summary>
	''' Returns the same strings as ColumnNames through instance properties, which ComClass exposes
	''' to COM, unlike shared constants.
	''' </summary>
	<ComClass()> Public Class ConfigMensPesColumnNames

		Public ReadOnly Property NumTexto_cmp() As string
			Get
				Return "NumTexto_cmp"
			End Get
		End Property

		Public ReadOnly Property FisJur_cmp() As string
			Get
				Return "FisJur_cmp"
			End Get
		End Property

		Public ReadOnly Property TipoCli_cmp() As string
			Get
				Return "TipoCli_cmp"
			End Get
		End Property

		Public ReadOnly Property Padrao_cmp() As string
			Get
				Return "Padrao_cmp"
			End Get
		End Property

		Public ReadOnly Property TextoCont_cmp() As string
			Get
				Return "TextoCont_cmp"
			End Get
		End Property
	End Class

	''' <summary>
	''' Forwards to the base AddNew. Only the overload taking an info validates and fills the row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
	
		Dim Parms As ListDictionary = Nothing
		
		' Parms stays Nothing because the statement has no parameters.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Parms, CommandTypeEnum.adCmdText)

	End Function
	
	''' <summary>
	''' Returns the result of LoadFromSql for a SELECT restricted to the composite key.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumTexto_cmp As System.Int16, ByVal TipoCli_cmp As System.Byte) As Boolean

		Dim Parms As ListDictionary = new ListDictionary
		Dim PkWhereClause as String = ""
		
		' Parms is keyed by the Parameter objects and holds the key values.
		' CriaDeclaracaoParametros turns it into the text placed before the SELECT, and
		' GetWherePrimaryKey supplies the WHERE that follows.
		Parms.Add(Parameters.NumTexto_cmp ,NumTexto_cmp )
		Parms.Add(Parameters.TipoCli_cmp ,TipoCli_cmp )

		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(Parms)
		strSQL += "SELECT * FROM [" + Me.QuerySource + "]" + " WHERE "
        
		PkWhereClause = MyBase.GetWherePrimaryKey() 

		strSQL += PkWhereClause
		
		Return MyBase.LoadFromSql(strSQL, Parms, CommandTypeEnum.adCmdText)


	End Function	

	''' <summary>
	''' Created lazily by ColumnNamesCOM and then reused for the life of the entity.
	''' </summary>
	Private kj as ConfigMensPesColumnNames = Nothing
	
	Public Function ColumnNamesCOM() As ConfigMensPesColumnNames

		If kj is Nothing Then
			kj = new ConfigMensPesColumnNames()
		End if

		Return kj

	End Function

	''' <summary>
	''' Each typed property passes both its MyFields slot and its column name to GetField, then
	''' reads or writes the current row through the matching typed accessor.
	''' </summary>
	Public Overridable Property NumTexto_cmp() As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumTexto_cmp, ColumnNames.NumTexto_cmp))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.NumTexto_cmp, ColumnNames.NumTexto_cmp), Value)
		End Set
	End Property

	Public Overridable Property FisJur_cmp() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.FisJur_cmp, ColumnNames.FisJur_cmp))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.FisJur_cmp, ColumnNames.FisJur_cmp), Value)
		End Set
	End Property

	Public Overridable Property TipoCli_cmp() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoCli_cmp, ColumnNames.TipoCli_cmp))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.TipoCli_cmp, ColumnNames.TipoCli_cmp), Value)
		End Set
	End Property

	Public Overridable Property Padrao_cmp() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Padrao_cmp, ColumnNames.Padrao_cmp))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.Padrao_cmp, ColumnNames.Padrao_cmp), Value)
		End Set
	End Property

	Public Overridable Property TextoCont_cmp() As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TextoCont_cmp, ColumnNames.TextoCont_cmp))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.TextoCont_cmp, ColumnNames.TextoCont_cmp), Value)
		End Set
	End Property


	''' <summary>
	''' The getter returns String.Empty for a null column, so callers cannot tell null from empty
	''' through this property.
	''' </summary>
	Public Overridable Property s_NumTexto_cmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumTexto_cmp) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumTexto_cmp, ColumnNames.NumTexto_cmp))
			End If
		End Get
		Set(ByVal Value As String)
			' In Visual Basic, = treats Nothing as equal to String.Empty, so assigning either ""
			' or Nothing stores a column null. Any other text is converted by SetShortAsString and
			' then written through the typed setter.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumTexto_cmp)
			Else
				Me.NumTexto_cmp = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_FisJur_cmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.FisJur_cmp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.FisJur_cmp, ColumnNames.FisJur_cmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.FisJur_cmp)
			Else
				Me.FisJur_cmp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoCli_cmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TipoCli_cmp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoCli_cmp, ColumnNames.TipoCli_cmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TipoCli_cmp)
			Else
				Me.TipoCli_cmp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Padrao_cmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Padrao_cmp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Padrao_cmp, ColumnNames.Padrao_cmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Padrao_cmp)
			Else
				Me.Padrao_cmp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TextoCont_cmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TextoCont_cmp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.TextoCont_cmp, ColumnNames.TextoCont_cmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TextoCont_cmp)
			Else
				Me.TextoCont_cmp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' Holds one Field slot per column. Each slot is passed to GetField by the matching typed
	''' property, and all slots start out empty.
	''' </summary>
	Private class MyFields
	
		Public Property NumTexto_cmp() As Field
			Get
				Return Me._NumTexto_cmp
			End Get
			Set(ByVal Value As Field)
				Me._NumTexto_cmp = Value
			End Set
		End Property
		
		Public Property FisJur_cmp() As Field
			Get
				Return Me._FisJur_cmp
			End Get
			Set(ByVal Value As Field)
				Me._FisJur_cmp = Value
			End Set
		End Property
		
		Public Property TipoCli_cmp() As Field
			Get
				Return Me._TipoCli_cmp
			End Get
			Set(ByVal Value As Field)
				Me._TipoCli_cmp = Value
			End Set
		End Property
		
		Public Property Padrao_cmp() As Field
			Get
				Return Me._Padrao_cmp
			End Get
			Set(ByVal Value As Field)
				Me._Padrao_cmp = Value
			End Set
		End Property
		
		Public Property TextoCont_cmp() As Field
			Get
				Return Me._TextoCont_cmp
			End Get
			Set(ByVal Value As Field)
				Me._TextoCont_cmp = Value
			End Set
		End Property
	
		Private _NumTexto_cmp As Field
		Private _FisJur_cmp As Field
		Private _TipoCli_cmp As Field
		Private _Padrao_cmp As Field
		Private _TextoCont_cmp As Field
	End Class
	
	''' <summary>
	''' One MyFields per entity instance, shared by all the typed and s_ properties.
	''' </summary>
	Private fields as MyFields = new MyFields()
	
End Class
