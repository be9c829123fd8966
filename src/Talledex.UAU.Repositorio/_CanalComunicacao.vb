' Maps the CanalComunicacao table onto an SqlClientEntity. The constructor sets QuerySource, which
' every SQL statement built here uses as the table name, and the typed and s_ properties read and
' write the five columns of the current row. Writes go through AddNew, Insert, Alter and Delete,
' which run ValidaDados on a CanalComunicacaoInfo and then hand it to the base class; Delete also
' removes the matching row from the loaded recordset. The nested Where, Aggregate and Join clause
' classes build filters, aggregates and joins, each created once per entity and caching one
' parameter or condition per column until reset. Parameters supplies one ADO parameter per column,
' and its names, with the "@" removed, also serve as column names.
#Region "Imports"
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices
Imports System.Text
#End Region

Public MustInherit Class _CanalComunicacao
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource is the table name used by GetInsertCommand, GetDeleteCommand, LoadAll and
        ' LoadByPrimaryKey, so it must be set before any of them run.
        Me.QuerySource = "CanalComunicacao"
    End Sub

    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    <ComVisibleAttribute(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built on first use and then reused, so all column properties below share one tear-off
        ''' bound to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        <ComVisibleAttribute(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_Ccm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_Ccm, Parameters.Num_Ccm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_Ccm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_Ccm, Parameters.Descr_Ccm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Ccm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_Ccm, Parameters.UsrCad_Ccm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Ccm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_Ccm, Parameters.DataCad_Ccm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_Ccm() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_Ccm, Parameters.AtInat_Ccm, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' The first read registers a filter through the tear-off and caches it. Later reads return
        ''' that same object, so setting its value twice edits one condition and does not add a
        ''' second.
        ''' </summary>
        Public ReadOnly Property Num_Ccm() As WhereParameter 
            Get
                If _Num_Ccm_W Is Nothing Then
                    _Num_Ccm_W = TearOff.Num_Ccm
                End If
                Return _Num_Ccm_W
            End Get
        End Property

        Public ReadOnly Property Descr_Ccm() As WhereParameter 
            Get
                If _Descr_Ccm_W Is Nothing Then
                    _Descr_Ccm_W = TearOff.Descr_Ccm
                End If
                Return _Descr_Ccm_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_Ccm() As WhereParameter 
            Get
                If _UsrCad_Ccm_W Is Nothing Then
                    _UsrCad_Ccm_W = TearOff.UsrCad_Ccm
                End If
                Return _UsrCad_Ccm_W
            End Get
        End Property

        Public ReadOnly Property DataCad_Ccm() As WhereParameter 
            Get
                If _DataCad_Ccm_W Is Nothing Then
                    _DataCad_Ccm_W = TearOff.DataCad_Ccm
                End If
                Return _DataCad_Ccm_W
            End Get
        End Property

        Public ReadOnly Property AtInat_Ccm() As WhereParameter 
            Get
                If _AtInat_Ccm_W Is Nothing Then
                    _AtInat_Ccm_W = TearOff.AtInat_Ccm
                End If
                Return _AtInat_Ccm_W
            End Get
        End Property

        Private _Num_Ccm_W As WhereParameter = Nothing
        Private _Descr_Ccm_W As WhereParameter = Nothing
        Private _UsrCad_Ccm_W As WhereParameter = Nothing
        Private _DataCad_Ccm_W As WhereParameter = Nothing
        Private _AtInat_Ccm_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Clearing only the cached fields would leave the old filters in
        ''' the Query, and flushing only the Query would let the cached properties keep handing out
        ''' parameters that are no longer registered, so later reads would add nothing.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_Ccm_W = Nothing
            _Descr_Ccm_W = Nothing
            _UsrCad_Ccm_W = Nothing
            _DataCad_Ccm_W = Nothing
            _AtInat_Ccm_W = Nothing
				Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class    


    ''' <summary>
    ''' Lazily creates one WhereClause per entity. The cached filters therefore persist across
    ''' queries until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
	Private _whereClause as WhereClause = Nothing	
#End Region	

#Region "Aggregate Clause"
    <ComVisibleAttribute(False)>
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
        <ComVisibleAttribute(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Num_Ccm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_Ccm, Parameters.Num_Ccm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_Ccm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_Ccm, Parameters.Descr_Ccm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_Ccm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_Ccm, Parameters.UsrCad_Ccm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_Ccm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_Ccm, Parameters.DataCad_Ccm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_Ccm() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_Ccm, Parameters.AtInat_Ccm)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
    #End Region	

        ''' <summary>
        ''' The first read adds the aggregate to the Query through the tear-off. Later reads reuse
        ''' it until AggregateClauseReset clears the cache.
        ''' </summary>
        Public ReadOnly Property Num_Ccm() As AggregateParameter 
            Get
                If _Num_Ccm_W Is Nothing Then
                    _Num_Ccm_W = TearOff.Num_Ccm
                End If
                Return _Num_Ccm_W
            End Get
        End Property

        Public ReadOnly Property Descr_Ccm() As AggregateParameter 
            Get
                If _Descr_Ccm_W Is Nothing Then
                    _Descr_Ccm_W = TearOff.Descr_Ccm
                End If
                Return _Descr_Ccm_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_Ccm() As AggregateParameter 
            Get
                If _UsrCad_Ccm_W Is Nothing Then
                    _UsrCad_Ccm_W = TearOff.UsrCad_Ccm
                End If
                Return _UsrCad_Ccm_W
            End Get
        End Property

        Public ReadOnly Property DataCad_Ccm() As AggregateParameter 
            Get
                If _DataCad_Ccm_W Is Nothing Then
                    _DataCad_Ccm_W = TearOff.DataCad_Ccm
                End If
                Return _DataCad_Ccm_W
            End Get
        End Property

        Public ReadOnly Property AtInat_Ccm() As AggregateParameter 
            Get
                If _AtInat_Ccm_W Is Nothing Then
                    _AtInat_Ccm_W = TearOff.AtInat_Ccm
                End If
                Return _AtInat_Ccm_W
            End Get
        End Property

        Private _Num_Ccm_W As AggregateParameter = Nothing
        Private _Descr_Ccm_W As AggregateParameter = Nothing
        Private _UsrCad_Ccm_W As AggregateParameter = Nothing
        Private _DataCad_Ccm_W As AggregateParameter = Nothing
        Private _AtInat_Ccm_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached column aggregates and flushes the Query's aggregate list together, so
        ''' the next column read registers a fresh aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_Ccm_W = Nothing
        _Descr_Ccm_W = Nothing
        _UsrCad_Ccm_W = Nothing
        _DataCad_Ccm_W = Nothing
        _AtInat_Ccm_W = Nothing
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
    ''' Builds a positional INSERT from the parameter list that CreateParameters fills, so column
    ''' order and placeholder order always match.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        Dim Lista1 As StringBuilder = new StringBuilder()
        Dim Lista2 As StringBuilder = new StringBuilder()
        
        
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        
        Dim p1 As UAUADODB.Parameter
        For Each p1 In cmd.Parameters
            ' Each parameter name loses its "@" and is bracketed, while a "?" placeholder is added
            ' alongside it. With the five parameters this gives
            ' "[Num_Ccm],[Descr_Ccm],[UsrCad_Ccm],[DataCad_Ccm],[AtInat_Ccm]," and "?,?,?,?,?,".
            Lista1.Append("[" & p1.Name.Replace("@","") & "],")
            Lista2.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from each list. The lists are never
        ' empty because CreateParameters always appends five parameters, so Length - 1 stays
        ' positive.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", me.QuerySource, Lista1.ToString(0,Lista1.Length -1),Lista2.ToString(0,Lista2.Length -1))
        Return cmd
        
    End Function

    ''' <summary>
    ''' Uses the same five parameters as the insert, and the SET and WHERE text comes from the base
    ''' GetSQLUpdate, which receives the parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		                
        Return cmd
    
    End Function
		
    ''' <summary>
    ''' Only the key parameter is appended, because the statement filters on the primary key alone.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sbDelete As StringBuilder = new StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_Ccm)
        ' The command text starts with the parameter declarations built from cmd, and the DELETE
        ' is appended after them in the same batch.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function
	
    ''' <summary>
    ''' The order here fixes the column order in the INSERT built by GetInsertCommand. Each property
    ''' read creates a new parameter object, so each command gets its own parameters.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Num_Ccm)
        cmd.Parameters.Append(Parameters.Descr_Ccm)
        cmd.Parameters.Append(Parameters.UsrCad_Ccm)
        cmd.Parameters.Append(Parameters.DataCad_Ccm)
        cmd.Parameters.Append(Parameters.AtInat_Ccm)

    End Sub
	
    ''' <summary>
    ''' Returns a one-element array, since ReDim with an upper bound of 0 makes one slot, which
    ''' holds Num_Ccm as the only key column.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim PrimaryKeyFields as String()
        ReDim PrimaryKeyFields(0)
        PrimaryKeyFields(0) = ColumnNames.Num_Ccm     
        
        Return PrimaryKeyFields              
           
    End Function
	
    Public Overloads Sub Item(ByVal Index As Integer)

        ' An Index of RowCount or more calls MoveNext RowCount - 1 times from the first row,
        ' leaving the cursor on the last row. An Index of zero or less stays on the first row.
        ' Otherwise Index is zero-based, so Index 3 means three MoveNext calls and lands on the
        ' fourth row.
        If Index >= Me.RowCount Then
            ' When RowCount is zero every Index takes this branch, and the loop from 0 to -2 never
            ' runs, so only Rewind is called.
            Me.Rewind()
            Dim x As Integer
            For x = 0 To Me.RowCount -2 
                Me.MoveNext()
            Next
        
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                Dim x As Integer
                For x = 0 To Index - 1
                    Me.MoveNext()
                Next 
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs the not-null checks and rethrows any exception with Throw, which keeps the original
    ''' stack trace for the caller.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCanalComunicacaoInfo As CanalComunicacaoInfo)
        Try    
             ValidaDadosNotNull(objCanalComunicacaoInfo)	
        Catch ex As Exception
             Throw
        End Try			
    End Sub

    Private Sub ValidaDELETE(ByVal Num_Ccm As Integer)
    End Sub

    ''' <summary>
    ''' Only Descr_Ccm, UsrCad_Ccm and DataCad_Ccm are checked, and all missing names are collected
    ''' before one exception is thrown, so the caller sees every missing field at once.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCanalComunicacaoInfo As CanalComunicacaoInfo)
        Dim Campos As String = "" 
        Try         
            If objCanalComunicacaoInfo.Descr_Ccm Is Nothing Then
            Campos += "Descr_Ccm,"
            End If

            If objCanalComunicacaoInfo.UsrCad_Ccm Is Nothing Then
            Campos += "UsrCad_Ccm,"
            End If

            ' DataCad_Ccm counts as missing when it equals the value CDate parses from this
            ' time-only literal, which is how this check treats a date left unset.
            If objCanalComunicacaoInfo.DataCad_Ccm = Cdate("#12:00:00 AM#") Then
            Campos += "DataCad_Ccm,"
            End If
            
            ' Campos keeps its trailing comma. With Descr_Ccm and UsrCad_Ccm both Nothing, the
            ' exception receives "Descr_Ccm,UsrCad_Ccm,".
            If Campos <> "" Then
                Throw New ExceptionValoresInvalidos("", Campos)
            End If
        Catch ex As Exception
            Throw
        End Try			
    End Sub

    ''' <summary>
    ''' Works on the in-memory recordset as an add-or-update. If the key is already loaded, that row
    ''' becomes current and is overwritten, and otherwise a new row is added. Validation runs first,
    ''' so invalid data never creates an empty row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCanalComunicacaoInfo as CanalComunicacaoInfo )
        Try
            ValidaDados(objCanalComunicacaoInfo)

            ' With no rows loaded, the key lookup is skipped and a new row is always added.
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objCanalComunicacaoInfo)
                ' EOF after FindByPrimaryKey means no loaded row has this key, so a new row is
                ' needed. Otherwise the found row stays current and receives the values below.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' All five columns are copied, the key included, into whichever row is current after
            ' the steps above.
            Me.Num_Ccm = objCanalComunicacaoInfo.Num_Ccm 
            Me.Descr_Ccm = objCanalComunicacaoInfo.Descr_Ccm 
            Me.UsrCad_Ccm = objCanalComunicacaoInfo.UsrCad_Ccm 
            Me.DataCad_Ccm = objCanalComunicacaoInfo.DataCad_Ccm 
            Me.AtInat_Ccm = objCanalComunicacaoInfo.AtInat_Ccm 

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so a missing required field throws
    ''' ExceptionValoresInvalidos before anything reaches the database.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objCanalComunicacaoInfo as CanalComunicacaoInfo )
        Try
            ValidaDados(objCanalComunicacaoInfo)

            MyBase.Insert(objCanalComunicacaoInfo)
                      
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validate first, then pass the full object to the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objCanalComunicacaoInfo as CanalComunicacaoInfo )
        Try
            ValidaDados(objCanalComunicacaoInfo)
            
            MyBase.Alter(objCanalComunicacaoInfo)
            
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the key and delegates to the object overload, so both
    ''' overloads share the same delete path.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_Ccm AS Integer)
        Try

            ValidaDELETE(Num_Ccm)  
  
            Dim objCanalComunicacaoInfo As CanalComunicacaoInfo = new CanalComunicacaoInfo()
            objCanalComunicacaoInfo.Num_Ccm = Num_Ccm

            Delete(objCanalComunicacaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class and then keeps the loaded recordset in step by removing the
    ''' same key from it, if any rows are loaded.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objCanalComunicacaoInfo AS CanalComunicacaoInfo)
        Dim objCaixaMemorando As New CanalComunicacao ()
        Try

            ValidaDELETE(objCanalComunicacaoInfo.Num_Ccm)
            
            MyBase.Delete(objCanalComunicacaoInfo)

            If Me.RowCount <> 0 Then
                ' The saved position and filter are restored after the local delete, so
                ' FindByPrimaryKey moving the cursor does not change what the caller sees as
                ' current.
                Me.ArmazenarPosicaoEFiltro() 
                Dim novoobjCanalComunicacaoInfo As CanalComunicacaoInfo = new CanalComunicacaoInfo()
                ' Only the key is copied, because FindByPrimaryKey needs nothing else to locate
                ' the row.
                novoobjCanalComunicacaoInfo.Num_Ccm = objCanalComunicacaoInfo.Num_Ccm 
                MyBase.FindByPrimaryKey(novoobjCanalComunicacaoInfo)
                If Not Me.DefaultView.EOF Then
                    ' Removes just the found record and accepts that one change, so the local row
                    ' is dropped without being marked as a pending delete.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent) 
                End If
                Me.RestaurarPosicaoFiltro()
            End If
    
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new CanalComunicacaoInfo, so later changes to the returned
    ''' object do not touch the recordset.
    ''' </summary>
    Public Function GetInfoData() As CanalComunicacaoInfo

        Dim objCanalComunicacaoInfo As CanalComunicacaoInfo = new CanalComunicacaoInfo()
        ' With no current row, where BOF or EOF is true, nothing is copied and the returned
        ' object keeps its default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objCanalComunicacaoInfo.Num_Ccm = Me.Num_Ccm
            objCanalComunicacaoInfo.Descr_Ccm = Me.Descr_Ccm
            objCanalComunicacaoInfo.UsrCad_Ccm = Me.UsrCad_Ccm
            objCanalComunicacaoInfo.DataCad_Ccm = Me.DataCad_Ccm
            objCanalComunicacaoInfo.AtInat_Ccm = Me.AtInat_Ccm
            
    
        End If
        Return objCanalComunicacaoInfo

    End Function


	<ComVisibleAttribute(False)>
	Public Class Parameters 
		
        Public Shared ReadOnly Property Num_Ccm() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Ccm", System.Data.SqlDbType.Int, 0 )
            End Get
        End Property

        Public Shared ReadOnly Property Descr_Ccm() As UAUADODB.Parameter
            Get
                ' Size 50 is the declared VarChar length for Descr_Ccm.
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_Ccm", System.Data.SqlDbType.VarChar, 50 )
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_Ccm() As UAUADODB.Parameter
            Get
                ' Size 8 is the declared VarChar length for UsrCad_Ccm.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_Ccm", System.Data.SqlDbType.VarChar, 8 )
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_Ccm() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_Ccm", System.Data.SqlDbType.DateTime, 0 )
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_Ccm() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_Ccm", System.Data.SqlDbType.TinyInt, 0 )
            End Get
        End Property

	End Class

	''' <summary>
	''' Loads every row with no parameters. Nothing is passed as the parameter dictionary, and the
	''' table name is not bracketed here, unlike in the other statements.
	''' </summary>
	Public Function LoadAll() As Boolean
        Dim AParams As System.Collections.Specialized.ListDictionary = Nothing

        Return LoadFromSql("SELECT * FROM " & Me.QuerySource,AParams, UAUADODB.CommandTypeEnum.adCmdText)

    End Function
	
	''' <summary>
	''' The final text is the parameter declarations, then "SELECT * FROM [CanalComunicacao] WHERE
	''' ", then the primary-key condition. SqlClausule is still empty when it is first appended, and
	''' it is filled by GetWherePrimaryKey only before the LoadFromSql call.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_Ccm As Integer) As Boolean
    
        Dim AParams As System.Collections.Specialized.ListDictionary = new System.Collections.Specialized.ListDictionary()
        Dim SqlClausule As String = ""
        
        
        ' The dictionary maps the ADO parameter object to the key value. The same dictionary feeds
        ' both the declarations and LoadFromSql.
        AParams.Add(Parameters.Num_Ccm, Num_Ccm)
		

		Dim sql = UAUADODBUtil.CriaDeclaracaoParametros(AParams)

        sql &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " +  SqlClausule
		
		SqlClausule = GetWherePrimaryKey()

        Return LoadFromSql(sql & SqlClausule,AParams, UAUADODB.CommandTypeEnum.adCmdText)
    
	End Function
	
    Private fp As CanalComunicacaoColumnNames = Nothing
    ''' <summary>
    ''' Creates one CanalComunicacaoColumnNames per entity on first call and returns it on every
    ''' later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As CanalComunicacaoColumnNames
        If fp Is Nothing Then
            fp = New CanalComunicacaoColumnNames()
        End If
        Return fp
    End Function
    
    <ComVisibleAttribute(False)>	
    Public class ColumnNames
        Public Const Num_Ccm As String = "Num_Ccm"
        Public Const Descr_Ccm As String = "Descr_Ccm"
        Public Const UsrCad_Ccm As String = "UsrCad_Ccm"
        Public Const DataCad_Ccm As String = "DataCad_Ccm"
        Public Const AtInat_Ccm As String = "AtInat_Ccm"
    End Class

    <ComClass()> _
    Public Class CanalComunicacaoColumnNames
        
        Public ReadOnly Property Num_Ccm() As String
            Get
                Return ColumnNames.Num_Ccm
            End Get
        End Property
      
        Public ReadOnly Property Descr_Ccm() As String
            Get
                Return ColumnNames.Descr_Ccm
            End Get
        End Property
      
        Public ReadOnly Property UsrCad_Ccm() As String
            Get
                Return ColumnNames.UsrCad_Ccm
            End Get
        End Property
      
        Public ReadOnly Property DataCad_Ccm() As String
            Get
                Return ColumnNames.DataCad_Ccm
            End Get
        End Property
      
        Public ReadOnly Property AtInat_Ccm() As String
            Get
                Return ColumnNames.AtInat_Ccm
            End Get
        End Property
      
    End Class
	
#Region "JoinClause"
    <ComVisibleAttribute(False)>
    Public Class JoinClause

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

        ''' <summary>
        ''' The column is added to the joined table's result columns on the wrapped JoinParameter,
        ''' not on this entity's own select list.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the shared conditions and the cached fields together, so the next column property
        ''' read creates a new condition instead of returning one that was removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_Ccm_J = Nothing
            Me._Descr_Ccm_J = Nothing
            Me._UsrCad_Ccm_J = Nothing
            Me._DataCad_Ccm_J = Nothing
            Me._AtInat_Ccm_J = Nothing
        End Sub
		
        ''' <summary>
        ''' With no FromJoinClause the key is the bare column name, and otherwise it is qualified by
        ''' the other join's alias. For example, alias "cc" with Parameters.Num_Ccm gives
        ''' "[cc].[Num_Ccm]".
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim JoinCondition As JoinCondition
            Dim ColumnNameJoin As String

            If (FromJoinClause Is Nothing)
                ColumnNameJoin = ColumnParameter.Name.Replace("@","")
            Else
                ColumnNameJoin = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If
            
            ' An existing condition under the same key is returned as it is, so the Operand
            ' argument only takes effect when the condition is first created.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnNameJoin)
                JoinCondition = Me._joinparameter.JoinConditions(ColumnNameJoin)
            Else
                JoinCondition = new JoinCondition(ColumnNameJoin, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(JoinCondition)
            End If     
            
            Return  JoinCondition   
        End Function

        ''' <summary>
        ''' Caches the tear-off result. The tear-off itself also looks up existing conditions, so
        ''' repeated reads return the same condition even through a fresh JoinClause.
        ''' </summary>
        Public ReadOnly Property Num_Ccm() As JoinCondition 
            Get
                If _Num_Ccm_J Is Nothing Then
                    _Num_Ccm_J = TearOff.Num_Ccm
                End If
                Return _Num_Ccm_J
            End Get
        End Property

        Public ReadOnly Property Descr_Ccm() As JoinCondition 
            Get
                If _Descr_Ccm_J Is Nothing Then
                    _Descr_Ccm_J = TearOff.Descr_Ccm
                End If
                Return _Descr_Ccm_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_Ccm() As JoinCondition 
            Get
                If _UsrCad_Ccm_J Is Nothing Then
                    _UsrCad_Ccm_J = TearOff.UsrCad_Ccm
                End If
                Return _UsrCad_Ccm_J
            End Get
        End Property

        Public ReadOnly Property DataCad_Ccm() As JoinCondition 
            Get
                If _DataCad_Ccm_J Is Nothing Then
                    _DataCad_Ccm_J = TearOff.DataCad_Ccm
                End If
                Return _DataCad_Ccm_J
            End Get
        End Property

        Public ReadOnly Property AtInat_Ccm() As JoinCondition 
            Get
                If _AtInat_Ccm_J Is Nothing Then
                    _AtInat_Ccm_J = TearOff.AtInat_Ccm
                End If
                Return _AtInat_Ccm_J
            End Get
        End Property

        <ComVisibleAttribute(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_Ccm() As JoinCondition
            Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.Num_Ccm) Then
                    where = _clause.JoinConditions(ColumnNames.Num_Ccm)
                Else
                    ' The last argument is "CanalComunicacao" here, while AddJoinCondition passes
                    ' Nothing in that position.
                    where = New JoinCondition(ColumnNames.Num_Ccm, Parameters.Num_Ccm, "", WhereParameter.Operand.Equal, False, Nothing, "CanalComunicacao")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

            Public ReadOnly Property Descr_Ccm() As JoinCondition
            Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.Descr_Ccm) Then
                    where = _clause.JoinConditions(ColumnNames.Descr_Ccm)
                Else
                    where = New JoinCondition(ColumnNames.Descr_Ccm, Parameters.Descr_Ccm, "", WhereParameter.Operand.Equal, False, Nothing, "CanalComunicacao")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

            Public ReadOnly Property UsrCad_Ccm() As JoinCondition
            Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_Ccm) Then
                    where = _clause.JoinConditions(ColumnNames.UsrCad_Ccm)
                Else
                    where = New JoinCondition(ColumnNames.UsrCad_Ccm, Parameters.UsrCad_Ccm, "", WhereParameter.Operand.Equal, False, Nothing, "CanalComunicacao")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

            Public ReadOnly Property DataCad_Ccm() As JoinCondition
            Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_Ccm) Then
                    where = _clause.JoinConditions(ColumnNames.DataCad_Ccm)
                Else
                    where = New JoinCondition(ColumnNames.DataCad_Ccm, Parameters.DataCad_Ccm, "", WhereParameter.Operand.Equal, False, Nothing, "CanalComunicacao")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

            Public ReadOnly Property AtInat_Ccm() As JoinCondition
            Get
                Dim where As JoinCondition
                If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_Ccm) Then
                    where = _clause.JoinConditions(ColumnNames.AtInat_Ccm)
                Else
                    where = New JoinCondition(ColumnNames.AtInat_Ccm, Parameters.AtInat_Ccm, "", WhereParameter.Operand.Equal, False, Nothing, "CanalComunicacao")
                    Me._clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

            Private _clause as JoinParameter
        End Class

        Private _Num_Ccm_J As JoinCondition = Nothing
        Private _Descr_Ccm_J As JoinCondition = Nothing
        Private _UsrCad_Ccm_J As JoinCondition = Nothing
        Private _DataCad_Ccm_J As JoinCondition = Nothing
        Private _AtInat_Ccm_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter 

    End Class

    <ComVisibleAttribute(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Default ReadOnly Property JoinClause(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias)
                    Return new JoinClause(MyBase.Item(JoinedAlias))
                Else 
                    ' An alias that has not been added returns Nothing, so callers must check
                    ' before using the result.
                    Return Nothing
                End If
            End Get
        End Property
    End Class
	
#End Region

	''' <summary>
	''' The proxy is created on first access and passed to Query.SetJoins only that once, so later
	''' accesses reuse the same registered list.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
        Get
			If Me._joins Is Nothing Then
				Me._joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property	

	Private _joins As JoinsProxy  = Nothing	

	''' <summary>
	''' Each typed property passes its slot in this object, together with the column name, to
	''' GetField.
	''' </summary>
	Private fields As New MyFields

    Private Class MyFields 
        Public Property Num_Ccm As UAUADODB.Field   
        Public Property Descr_Ccm As UAUADODB.Field   
        Public Property UsrCad_Ccm As UAUADODB.Field   
        Public Property DataCad_Ccm As UAUADODB.Field   
        Public Property AtInat_Ccm As UAUADODB.Field   
    End Class

    ''' <summary>
    ''' Reads and writes the current row through the base typed accessors, so a row must be current,
    ''' for example after AddNew, Item or a load.
    ''' </summary>
    Public Overridable Property Num_Ccm As Integer 
        Get
            Return MyBase.GetInteger(Me.GetField(Me.fields.Num_Ccm, "Num_Ccm"))
        End Get
        Set
            Me.SetInteger(Me.GetField(Me.fields.Num_Ccm, "Num_Ccm"), value)
        End Set
    End Property

    Public Overridable Property Descr_Ccm As String 
        Get
            Return MyBase.GetString(Me.GetField(Me.fields.Descr_Ccm, "Descr_Ccm"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.Descr_Ccm, "Descr_Ccm"), value)
        End Set
    End Property

    Public Overridable Property UsrCad_Ccm As String 
        Get
            Return MyBase.GetString(Me.GetField(Me.fields.UsrCad_Ccm, "UsrCad_Ccm"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.UsrCad_Ccm, "UsrCad_Ccm"), value)
        End Set
    End Property

    Public Overridable Property DataCad_Ccm As DateTime 
        Get
            Return MyBase.GetDateTime(Me.GetField(Me.fields.DataCad_Ccm, "DataCad_Ccm"))
        End Get
        Set
            Me.SetDateTime(Me.GetField(Me.fields.DataCad_Ccm, "DataCad_Ccm"), value)
        End Set
    End Property

    Public Overridable Property AtInat_Ccm As Byte 
        Get
            Return MyBase.GetByte(Me.GetField(Me.fields.AtInat_Ccm, "AtInat_Ccm"))
        End Get
        Set
            Me.SetByte(Me.GetField(Me.fields.AtInat_Ccm, "AtInat_Ccm"), value)
        End Set
    End Property


    ''' <summary>
    ''' The s_ properties map a null column to String.Empty on read and String.Empty back to null on
    ''' write, so null becomes "" and then null again.
    ''' </summary>
    Public Overridable Property s_Num_Ccm As String 
        Get
            If me.IsColumnNull(ColumnNames.Num_Ccm) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(Me.fields.Num_Ccm, "Num_Ccm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_Ccm)
            Else
                ' Any non-empty text is converted by SetIntegerAsString and then written through
                ' the typed Num_Ccm property.
                Me.Num_Ccm = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_Descr_Ccm As String 
        Get
            If me.IsColumnNull(ColumnNames.Descr_Ccm) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(Me.fields.Descr_Ccm, "Descr_Ccm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Descr_Ccm)
            Else
                Me.Descr_Ccm = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_UsrCad_Ccm As String 
        Get
            If me.IsColumnNull(ColumnNames.UsrCad_Ccm) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(Me.fields.UsrCad_Ccm, "UsrCad_Ccm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrCad_Ccm)
            Else
                Me.UsrCad_Ccm = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_DataCad_Ccm As String 
        Get
            If me.IsColumnNull(ColumnNames.DataCad_Ccm) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(Me.GetField(Me.fields.DataCad_Ccm, "DataCad_Ccm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataCad_Ccm)
            Else
                ' A non-empty value goes through SetDateTimeAsString before reaching the typed
                ' DataCad_Ccm setter.
                Me.DataCad_Ccm = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_AtInat_Ccm As String 
        Get
            If me.IsColumnNull(ColumnNames.AtInat_Ccm) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(Me.GetField(Me.fields.AtInat_Ccm, "AtInat_Ccm"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.AtInat_Ccm)
            Else
                ' A non-empty value is converted by SetByteAsString and stored through the typed
                ' AtInat_Ccm property, which writes the TinyInt column.
                Me.AtInat_Ccm = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    

End Class
