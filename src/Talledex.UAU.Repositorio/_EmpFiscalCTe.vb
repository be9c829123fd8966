' Maps the table named in QuerySource onto an ADO-backed entity with four columns: Empresa_ecte
' (SmallInt), NumeroNSU_ecte, ChaveCTe_ecte and ArquivoXML_ecte. Typed properties read and write
' the current row through the base class's GetField, GetX and SetX helpers. The nested Where,
' Aggregate and Join classes register conditions on the base Query object and cache them until
' reset. Insert, update and delete commands are built from the shared Parameters factory, and
' deletes and LoadByPrimaryKey rely on the two key columns from GetPrimaryKeyFields. AddNew,
' Insert and Alter first run the not-null check on an EmpFiscalCTeInfo.
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text

Imports Talledex.UAU.DAL
Imports UAUADODB

Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _EmpFiscalCTe
	Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Each property passes its slot to MyBase.GetField together
    ''' with the literal column name, so the slot names and the column strings must stay paired.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' QuerySource is the table name that every generated statement and every where
        ' registration below uses, so changing it retargets INSERT, DELETE, LoadAll,
        ' LoadByPrimaryKey and the Where clause together.
        Me.QuerySource = "EmpFiscalCTe"
    End Sub

#Region " Where Clause "
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' The tear-off is created once per WhereClause. Unlike the cached properties further down,
        ''' its properties add a new condition on every read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        	
		
            Public ReadOnly Property Empresa_ecte() As WhereParameter
                Get
                    ' Each get builds a fresh equality condition and adds it to the entity's query
                    ' under QuerySource. Reading this property twice therefore adds two conditions
                    ' on the same column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ecte, Parameters.Empresa_ecte, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumeroNSU_ecte() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumeroNSU_ecte, Parameters.NumeroNSU_ecte, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChaveCTe_ecte() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ChaveCTe_ecte, Parameters.ChaveCTe_ecte, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ArquivoXML_ecte() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ArquivoXML_ecte, Parameters.ArquivoXML_ecte, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
		
        ''' <summary>
        ''' The first read registers the condition through TearOff. Later reads return that same
        ''' object, so the column is added to the query only once until WhereClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Empresa_ecte() As WhereParameter 
            Get
                If _Empresa_ecte_W  Is Nothing Then
                    _Empresa_ecte_W = TearOff.Empresa_ecte
                End If
                Return _Empresa_ecte_W
            End Get
        End Property

        Public ReadOnly Property NumeroNSU_ecte() As WhereParameter 
            Get
                If _NumeroNSU_ecte_W  Is Nothing Then
                    _NumeroNSU_ecte_W = TearOff.NumeroNSU_ecte
                End If
                Return _NumeroNSU_ecte_W
            End Get
        End Property

        Public ReadOnly Property ChaveCTe_ecte() As WhereParameter 
            Get
                If _ChaveCTe_ecte_W  Is Nothing Then
                    _ChaveCTe_ecte_W = TearOff.ChaveCTe_ecte
                End If
                Return _ChaveCTe_ecte_W
            End Get
        End Property

        Public ReadOnly Property ArquivoXML_ecte() As WhereParameter 
            Get
                If _ArquivoXML_ecte_W  Is Nothing Then
                    _ArquivoXML_ecte_W = TearOff.ArquivoXML_ecte
                End If
                Return _ArquivoXML_ecte_W
            End Get
        End Property

        Private _Empresa_ecte_W  As WhereParameter = nothing
        Private _NumeroNSU_ecte_W  As WhereParameter = nothing
        Private _ChaveCTe_ecte_W  As WhereParameter = nothing
        Private _ArquivoXML_ecte_W  As WhereParameter = nothing
		
        ''' <summary>
        ''' Both halves are needed. Clearing only the cache would let the next read add a second
        ''' condition while the old one stays in the query. Flushing only the query would leave
        ''' cached parameters that are no longer part of it.
        ''' </summary>
        Public Sub WhereClauseReset()
        
            _Empresa_ecte_W  = Nothing
            _NumeroNSU_ecte_W  = Nothing
            _ChaveCTe_ecte_W  = Nothing
            _ArquivoXML_ecte_W  = Nothing
            Me._entity.Query.FlushWhereParameters()
        
        End Sub
		
        Private _entity As BusinessEntity
        Private _tearOff as TearOffWhereParameter
	End Class
	
    ''' <summary>
    ''' Created on first use and kept for the entity's lifetime, so its cached conditions persist
    ''' across queries until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
	
    Private _whereClause As WhereClause = nothing
#End Region	

#Region " Aggregate Clause "
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' Shared by all four cached properties below. Reading its properties directly adds an
        ''' aggregate on every read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> 
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        	
		
            Public ReadOnly Property Empresa_ecte() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ecte, Parameters.Empresa_ecte)
                    ' Each get creates a new aggregate for this column and appends it to the
                    ' query, so repeated reads stack duplicate aggregates. The cached properties
                    ' on AggregateClause prevent that.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumeroNSU_ecte() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumeroNSU_ecte, Parameters.NumeroNSU_ecte)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChaveCTe_ecte() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ChaveCTe_ecte, Parameters.ChaveCTe_ecte)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ArquivoXML_ecte() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ArquivoXML_ecte, Parameters.ArquivoXML_ecte)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
		
        ''' <summary>
        ''' The first read appends through TearOff. Later reads hand back the same
        ''' AggregateParameter, so callers configure one aggregate per column until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_ecte() As AggregateParameter 
            Get
                If _Empresa_ecte_W  Is Nothing Then
                    _Empresa_ecte_W = TearOff.Empresa_ecte
                End If
                Return _Empresa_ecte_W
            End Get
        End Property

        Public ReadOnly Property NumeroNSU_ecte() As AggregateParameter 
            Get
                If _NumeroNSU_ecte_W  Is Nothing Then
                    _NumeroNSU_ecte_W = TearOff.NumeroNSU_ecte
                End If
                Return _NumeroNSU_ecte_W
            End Get
        End Property

        Public ReadOnly Property ChaveCTe_ecte() As AggregateParameter 
            Get
                If _ChaveCTe_ecte_W  Is Nothing Then
                    _ChaveCTe_ecte_W = TearOff.ChaveCTe_ecte
                End If
                Return _ChaveCTe_ecte_W
            End Get
        End Property

        Public ReadOnly Property ArquivoXML_ecte() As AggregateParameter 
            Get
                If _ArquivoXML_ecte_W  Is Nothing Then
                    _ArquivoXML_ecte_W = TearOff.ArquivoXML_ecte
                End If
                Return _ArquivoXML_ecte_W
            End Get
        End Property

        Private _Empresa_ecte_W  As AggregateParameter = nothing
        Private _NumeroNSU_ecte_W  As AggregateParameter = nothing
        Private _ChaveCTe_ecte_W  As AggregateParameter = nothing
        Private _ArquivoXML_ecte_W  As AggregateParameter = nothing
		
        ''' <summary>
        ''' Clears the cached parameters and the query's aggregate list together, for the same
        ''' reason as WhereClauseReset: the two must stay in step.
        ''' </summary>
        Public Sub AggregateClauseReset()
        
            _Empresa_ecte_W  = Nothing
            _NumeroNSU_ecte_W  = Nothing
            _ChaveCTe_ecte_W  = Nothing
            _ArquivoXML_ecte_W  = Nothing
            Me._entity.Query.FlushAggregateParameters()
        
        End Sub
		
        Private _entity As BusinessEntity
        Private _tearOff as TearOffAggregateParameter
	End Class
	
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
	
    Private _aggregateClause As AggregateClause = nothing
#End Region	

    ''' <summary>
    ''' Builds a positional INSERT from the parameters that CreateParameters appends. For the four
    ''' parameters it produces INSERT INTO [EmpFiscalCTe]
    ''' ([Empresa_ecte],[NumeroNSU_ecte],[ChaveCTe_ecte],[ArquivoXML_ecte]) VALUES (?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    
        Dim cmd as Command = New CommandClass()
        Dim sp_columns As StringBuilder  = New StringBuilder()
        Dim sp_pars as StringBuilder = New StringBuilder()
        
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        
        For Each p As Parameter In cmd.Parameters 
            Call sp_columns.Append("[")
            ' Column names come from the parameter names with the leading @ removed. This keeps
            ' the column list in the same order as the ? markers that bind by position.
            Call sp_columns.Append(p.Name.Replace("@", ""))
            Call sp_columns.Append("],")
            Call sp_pars.Append("?,")
        Next
        
        ' ToString(0, Length - 1) drops the trailing comma. For example, "?,?,?,?," (8 characters)
        ' becomes "?,?,?,?". This depends on CreateParameters having appended at least one
        ' parameter.
        cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
                                          sp_columns.ToString(0,sp_columns.Length -1), _
                                          sp_pars.ToString(0,sp_pars.Length - 1))
                
        Return cmd
    
    End Function
	
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
    
        Dim cmd as Command = New CommandClass()
        
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The SQL text is produced by the base GetSQLUpdate from the same four parameters, in the
        ' order CreateParameters gives.
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
        
    End Function
	
    ''' <summary>
    ''' Only the two key parameters are appended. The command text starts with the output of
    ''' CriaDeclaracaoParametros for them, and the DELETE statement is appended after it. Its WHERE
    ''' predicate comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
    
        Dim sp_pars as StringBuilder = New StringBuilder()
        Dim cmd as Command = New CommandClass()
        
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Empresa_ecte)
        cmd.Parameters.Append(Parameters.NumeroNSU_ecte)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
        With cmd
            .CommandText  &= "DELETE FROM [" + Me.QuerySource + "] WHERE " & MyBase.GetWherePrimaryKey()

        End With
        
        Return cmd

    End Function
	
    ''' <summary>
    ''' The append order here fixes both the INSERT column order and the order of the positional ?
    ''' markers. Any column added to the table needs a matching line here.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd as UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Empresa_ecte)
        cmd.Parameters.Append(Parameters.NumeroNSU_ecte)
        cmd.Parameters.Append(Parameters.ChaveCTe_ecte)
        cmd.Parameters.Append(Parameters.ArquivoXML_ecte)

    End Sub

    ''' <summary>
    ''' The bound 1 gives a two-element array. The strings must match ColumnNames exactly, since the
    ''' base class uses them to build key predicates and FindByPrimaryKey lookups.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
    
        Dim PrimaryKeyFields(1) as string

        PrimaryKeyFields(0) = "Empresa_ecte"
        PrimaryKeyFields(1) = "NumeroNSU_ecte"

        Return PrimaryKeyFields
        
    End Function

    ''' <summary>
    ''' Created on first call and then reused. It gives COM callers the column names, because
    ''' ColumnNames is hidden from COM and holds constants only.
    ''' </summary>
    Public Function ColumnNamesCOM() As EmpFiscalCTeColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New EmpFiscalCTeColumnNames()
        End If
        Return _columnNamesCOM
    End Function

    Private _columnNamesCOM As EmpFiscalCTeColumnNames

#Region "Proprieties"

    ''' <summary>
    ''' Typed as Short to match the SmallInt parameter. The value lives in the current row of the
    ''' base recordset, not in this object.
    ''' </summary>
    Public Overridable Property Empresa_ecte As Short
        Get
			Return MyBase.GetShort( MyBase.GetField( fields.Empresa_ecte, "Empresa_ecte") )
        End Get
        Set(value As short)
			MyBase.SetShort(MyBase.GetField( fields.Empresa_ecte, "Empresa_ecte"), value)
        End Set
    End Property

    Public Overridable Property NumeroNSU_ecte As String
        Get
			Return MyBase.GetString( MyBase.GetField( fields.NumeroNSU_ecte, "NumeroNSU_ecte") )
        End Get
        Set(value As String)
			MyBase.SetString(MyBase.GetField( fields.NumeroNSU_ecte, "NumeroNSU_ecte"), value)
        End Set
    End Property

    Public Overridable Property ChaveCTe_ecte As String
        Get
			Return MyBase.GetString( MyBase.GetField( fields.ChaveCTe_ecte, "ChaveCTe_ecte") )
        End Get
        Set(value As String)
			MyBase.SetString(MyBase.GetField( fields.ChaveCTe_ecte, "ChaveCTe_ecte"), value)
        End Set
    End Property

    Public Overridable Property ArquivoXML_ecte As String
        Get
			Return MyBase.GetString( MyBase.GetField( fields.ArquivoXML_ecte, "ArquivoXML_ecte") )
        End Get
        Set(value As String)
			MyBase.SetString(MyBase.GetField( fields.ArquivoXML_ecte, "ArquivoXML_ecte"), value)
        End Set
    End Property

    ''' <summary>
    ''' A string view of the column in which an empty string stands for NULL in both directions. For
    ''' example, setting "" marks the column null, and reading a null column returns "". Any other
    ''' text goes through SetShortAsString and the typed setter.
    ''' </summary>
    Public Overridable Property s_Empresa_ecte As String
        Get
            If MyBase.IsColumnNull("Empresa_ecte")
                Return String.Empty
            End If
            Return MyBase.GetShortAsString( MyBase.GetField( fields.Empresa_ecte, "Empresa_ecte") )
        End Get
        Set(value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also nulls the column.
            if (String.Empty = value) then
                MyBase.SetColumnNull("Empresa_ecte")
            else
                Me.Empresa_ecte = MyBase.SetShortAsString(value)
            end if
        End Set
    End Property

    ''' <summary>
    ''' Because "" maps to NULL, this view cannot store an empty NumeroNSU_ecte. Use the typed
    ''' property for that.
    ''' </summary>
    Public Overridable Property s_NumeroNSU_ecte As String
        Get
            If MyBase.IsColumnNull("NumeroNSU_ecte")
                Return String.Empty
            End If
            Return MyBase.GetStringAsString( MyBase.GetField( fields.NumeroNSU_ecte, "NumeroNSU_ecte") )
        End Get
        Set(value As String)
            if (String.Empty = value) then
                MyBase.SetColumnNull("NumeroNSU_ecte")
            else
                Me.NumeroNSU_ecte = MyBase.SetStringAsString(value)
            end if
        End Set
    End Property

    ''' <summary>
    ''' Same NULL-for-empty rule as the other s_ properties. A non-empty value is passed through
    ''' SetStringAsString before it reaches ChaveCTe_ecte.
    ''' </summary>
    Public Overridable Property s_ChaveCTe_ecte As String
        Get
            If MyBase.IsColumnNull("ChaveCTe_ecte")
                Return String.Empty
            End If
            Return MyBase.GetStringAsString( MyBase.GetField( fields.ChaveCTe_ecte, "ChaveCTe_ecte") )
        End Get
        Set(value As String)
            if (String.Empty = value) then
                MyBase.SetColumnNull("ChaveCTe_ecte")
            else
                Me.ChaveCTe_ecte = MyBase.SetStringAsString(value)
            end if
        End Set
    End Property

    ''' <summary>
    ''' Same mapping for the XML column. Reading a NULL value returns "", not Nothing.
    ''' </summary>
    Public Overridable Property s_ArquivoXML_ecte As String
        Get
            If MyBase.IsColumnNull("ArquivoXML_ecte")
                Return String.Empty
            End If
            Return MyBase.GetStringAsString( MyBase.GetField( fields.ArquivoXML_ecte, "ArquivoXML_ecte") )
        End Get
        Set(value As String)
            if (String.Empty = value) then
                MyBase.SetColumnNull("ArquivoXML_ecte")
            else
                Me.ArquivoXML_ecte = MyBase.SetStringAsString(value)
            end if
        End Set
    End Property

#End Region  

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list. The cached _J fields live on this wrapper, so
    ''' they are lost when JoinsProxy hands out a new wrapper.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off wraps the JoinParameter itself rather than this clause, so
                    ' conditions it creates go straight into that parameter's JoinConditions.
                    _tearOff = new TearOffJoinParameter(_joinParameter)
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
        ''' Clears the stored conditions and the cached references together. Otherwise a cached
        ''' property would return a condition that is no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions ()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_ecte_J = Nothing
            Me._NumeroNSU_ecte_J = Nothing
            Me._ChaveCTe_ecte_J = Nothing
            Me._ArquivoXML_ecte_J = Nothing
        End Sub
		
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim JCondition As JoinCondition
            Dim FiedJoinName As String
            
            If (FromJoinClause Is Nothing) Then
                FiedJoinName = ColumnParameter.Name.Replace("@", "")
            Else
                FiedJoinName = "["+FromJoinClause._joinparameter.JoinedAlias+"].["+ColumnParameter.Name.Replace("@", "")+"]"
            End If

            If (Me._joinparameter.JoinConditions.ContainsKey(FiedJoinName)) Then
                JCondition=Me._joinparameter.JoinConditions(FiedJoinName)
            Else
                JCondition = New JoinCondition(FiedJoinName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(JCondition)
            End If
            Return JCondition
        End Function

	
        Public ReadOnly Property Empresa_ecte() as JoinCondition
            Get
                If _Empresa_ecte_J Is Nothing Then
                    _Empresa_ecte_J = TearOff.Empresa_ecte
                End If
                Return _Empresa_ecte_J
            End Get
        End Property

        Public ReadOnly Property NumeroNSU_ecte() as JoinCondition
            Get
                If _NumeroNSU_ecte_J Is Nothing Then
                    _NumeroNSU_ecte_J = TearOff.NumeroNSU_ecte
                End If
                Return _NumeroNSU_ecte_J
            End Get
        End Property

        Public ReadOnly Property ChaveCTe_ecte() as JoinCondition
            Get
                If _ChaveCTe_ecte_J Is Nothing Then
                    _ChaveCTe_ecte_J = TearOff.ChaveCTe_ecte
                End If
                Return _ChaveCTe_ecte_J
            End Get
        End Property

        Public ReadOnly Property ArquivoXML_ecte() as JoinCondition
            Get
                If _ArquivoXML_ecte_J Is Nothing Then
                    _ArquivoXML_ecte_J = TearOff.ArquivoXML_ecte
                End If
                Return _ArquivoXML_ecte_J
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Conditions are looked up by bare column name, the same key AddJoinCondition uses
            ''' when FromJoinClause is Nothing. Repeated reads therefore return the stored condition
            ''' instead of adding another. New ones carry "EmpFiscalCTe" as their last constructor
            ''' argument.
            ''' </summary>
            Public ReadOnly Property Empresa_ecte() as JoinCondition
                Get
                    Dim where as JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ecte) Then
                        where = Me._clause.JoinConditions(ColumnNames.Empresa_ecte)
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_ecte, Parameters.Empresa_ecte, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscalCTe")
                        Call Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumeroNSU_ecte() as JoinCondition
                Get
                    Dim where as JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumeroNSU_ecte) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumeroNSU_ecte)
                    Else
                        where = New JoinCondition(ColumnNames.NumeroNSU_ecte, Parameters.NumeroNSU_ecte, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscalCTe")
                        Call Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChaveCTe_ecte() as JoinCondition
                Get
                    Dim where as JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ChaveCTe_ecte) Then
                        where = Me._clause.JoinConditions(ColumnNames.ChaveCTe_ecte)
                    Else
                        where = New JoinCondition(ColumnNames.ChaveCTe_ecte, Parameters.ChaveCTe_ecte, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscalCTe")
                        Call Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ArquivoXML_ecte() as JoinCondition
                Get
                    Dim where as JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ArquivoXML_ecte) Then
                        where = Me._clause.JoinConditions(ColumnNames.ArquivoXML_ecte)
                    Else
                        where = New JoinCondition(ColumnNames.ArquivoXML_ecte, Parameters.ArquivoXML_ecte, "", WhereParameter.Operand.Equal, False, Nothing, "EmpFiscalCTe")
                        Call Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class
	
        Private _Empresa_ecte_J as JoinCondition = nothing
        Private _NumeroNSU_ecte_J as JoinCondition = nothing
        Private _ChaveCTe_ecte_J as JoinCondition = nothing
        Private _ArquivoXML_ecte_J as JoinCondition = nothing

        Private _joinparameter as JoinParameter
        Private _tearOff as TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Exposes the base join list by alias. Each indexer read wraps the stored JoinParameter in a
    ''' new JoinClause, and an unknown alias returns Nothing instead of throwing.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
       Inherits ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
    ''' Created on first read and handed to Query.SetJoins once, so joins added later through this
    ''' proxy are the ones the query sees.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing
                   _joins = new JoinsProxy
                   Call MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
#End Region

#Region "Parameters"

    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every read, with a name, a SqlDbType and a
    ''' size. The sizes are 0 for SmallInt, 15 and 44 for the VarChar columns, and 2147483647
    ''' (Int32.MaxValue) for the Text column.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters
    
        Public Shared ReadOnly Property Empresa_ecte() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ecte", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumeroNSU_ecte() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumeroNSU_ecte", System.Data.SqlDbType.VarChar, 15)
            End Get
        End Property

        Public Shared ReadOnly Property ChaveCTe_ecte() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ChaveCTe_ecte", System.Data.SqlDbType.VarChar, 44)
            End Get
        End Property

        Public Shared ReadOnly Property ArquivoXML_ecte() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ArquivoXML_ecte", System.Data.SqlDbType.Text, 2147483647)
            End Get
        End Property

    End Class	

#End Region 

#Region "ColumnNames"

    ''' <summary>
    ''' The COM-visible counterpart of ColumnNames. Its strings must match the constants below.
    ''' </summary>
    <ComClass()>
    Public Class EmpFiscalCTeColumnNames

        Public ReadOnly Property Empresa_ecte As String
            Get
                Return "Empresa_ecte"
            End Get
        End Property

        Public ReadOnly Property NumeroNSU_ecte As String
            Get
                Return "NumeroNSU_ecte"
            End Get
        End Property

        Public ReadOnly Property ChaveCTe_ecte As String
            Get
                Return "ChaveCTe_ecte"
            End Get
        End Property

        Public ReadOnly Property ArquivoXML_ecte As String
            Get
                Return "ArquivoXML_ecte"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants serve as dictionary keys for the where, aggregate and join conditions above.
    ''' Renaming one without the matching GetField literal and primary key string would split
    ''' lookups.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames
    
        Public Const Empresa_ecte As String = "Empresa_ecte"
        Public Const NumeroNSU_ecte As String = "NumeroNSU_ecte"
        Public Const ChaveCTe_ecte As String = "ChaveCTe_ecte"
        Public Const ArquivoXML_ecte As String = "ArquivoXML_ecte"
    End Class	

#End Region

    Private Class MyFields

        Public Property Empresa_ecte As UAUADODB.Field
        Public Property NumeroNSU_ecte As UAUADODB.Field
        Public Property ChaveCTe_ecte As UAUADODB.Field
        Public Property ArquivoXML_ecte As UAUADODB.Field

    End Class

    ''' <summary>
    ''' Positions the cursor by stepping from the first row. Index 0 or below stays on the first
    ''' row. Index 2 does two MoveNext calls and lands on the third row. An index at or past
    ''' RowCount steps RowCount - 1 times, to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If Index >= MyBase.RowCount() 
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount() - 2
                MyBase.MoveNext()
            Next
        Else 
            If (Index <= 0) 
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                For i = 0 To Index-1
                    MyBase.MoveNext()
                Next
            End If
        End if
    End Sub

#Region "Helper Functions"

    ''' <summary>
    ''' The only validation currently applied to an info object before AddNew, Insert and Alter.
    ''' </summary>
    Private Sub ValidaDados(objEmpFiscalCTeInfo as EmpFiscalCTeInfo)
    Try

        ValidaDadosNotNull(objEmpFiscalCTeInfo)
        
    Catch ex As Exception
         Throw
    End Try
    End Sub
    
    Private Sub ValidaDELETE(Empresa_ecte As Short, NumeroNSU_ecte As String)
    End Sub

    ''' <summary>
    ''' Collects the names of null string fields into one comma-terminated list. For example, if
    ''' ChaveCTe_ecte and ArquivoXML_ecte are Nothing, the exception receives
    ''' "ChaveCTe_ecte,ArquivoXML_ecte,". Empresa_ecte is a Short, so it cannot be Nothing and is
    ''' not checked. Empty strings pass, because only Is Nothing is tested.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objEmpFiscalCTeInfo as EmpFiscalCTeInfo)
        Dim strErro as String = ""
        Try
            'VERIFICA PROPRIEDADES NOT NULL E RETORNA MSG DE ERRO
            
            If objEmpFiscalCTeInfo.NumeroNSU_ecte Is Nothing Then
                strErro = strErro & "NumeroNSU_ecte,"
            End If 
            If objEmpFiscalCTeInfo.ChaveCTe_ecte Is Nothing Then
                strErro = strErro & "ChaveCTe_ecte,"
            End If 
            If objEmpFiscalCTeInfo.ArquivoXML_ecte Is Nothing Then
                strErro = strErro & "ArquivoXML_ecte,"
            End If 
            If strErro <> "" Then
                Throw New ExceptionValoresInvalidos("",strErro)
            End If
          
        Catch ex As Exception
            Throw
        End Try
    End Sub
    
    Public Overloads Sub AddNew(objEmpFiscalCTeInfo as EmpFiscalCTeInfo)
        Try
            ValidaDados(objEmpFiscalCTeInfo)
            
            ' With rows loaded, FindByPrimaryKey positions the view on a row with the same key. If
            ' a row is found, the assignments below overwrite it instead of adding a duplicate.
            ' With no rows loaded, the search is skipped and a new row is always added.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objEmpFiscalCTeInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
			Else
                MyBase.AddNew()
            End If
				
            ' Writes go to whichever row is now current, either the found row or the new one, with
            ' the key columns first.
            Empresa_ecte=objEmpFiscalCTeInfo.Empresa_ecte
				
            NumeroNSU_ecte=objEmpFiscalCTeInfo.NumeroNSU_ecte
				
            ChaveCTe_ecte=objEmpFiscalCTeInfo.ChaveCTe_ecte
				
            ArquivoXML_ecte=objEmpFiscalCTeInfo.ArquivoXML_ecte
				

        Catch ex As Exception
            Throw
        End Try
    End Sub
    
    Public Sub Insert(objEmpFiscalCTeInfo as EmpFiscalCTeInfo)
        Try
            ValidaDados(objEmpFiscalCTeInfo)

            ' Validation runs before the base Insert, so a null string field raises
            ' ExceptionValoresInvalidos and nothing reaches the base class.
            MyBase.Insert(objEmpFiscalCTeInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    
    Public Sub Alter(objEmpFiscalCTeInfo as EmpFiscalCTeInfo)
        Try
            ValidaDados(objEmpFiscalCTeInfo)

            ' Same not-null check as Insert, followed by the base Alter for the same info object.
            MyBase.Alter(objEmpFiscalCTeInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(Empresa_ecte As Short, NumeroNSU_ecte As String)
        Dim objEmpFiscalCTeInfo as EmpFiscalCTeInfo

        Try
            ValidaDELETE(Empresa_ecte, NumeroNSU_ecte)

            ' Only the key fields are filled. The other fields keep their defaults, which is
            ' acceptable because neither Delete overload runs the not-null check.
            objEmpFiscalCTeInfo = New EmpFiscalCTeInfo()

            objEmpFiscalCTeInfo.Empresa_ecte=Empresa_ecte
            objEmpFiscalCTeInfo.NumeroNSU_ecte=NumeroNSU_ecte
            Delete(objEmpFiscalCTeInfo)

    	Catch ex As Exception
            Throw
    	End Try
    End Sub

    
    Public Sub Delete(objEmpFiscalCTeInfo as EmpFiscalCTeInfo)
    
        Dim objEmpFiscalCTe as EmpFiscalCTe = new EmpFiscalCTe()

        Try
            ValidaDELETE(objEmpFiscalCTeInfo.Empresa_ecte, objEmpFiscalCTeInfo.NumeroNSU_ecte)

            ' The base Delete handles the stored row. The block below then removes the matching
            ' row from the loaded recordset so the in-memory data agrees with it.
            MyBase.Delete(objEmpFiscalCTeInfo)
            If MyBase.RowCount() <> 0
                ' Saves the caller's position and filter, because FindByPrimaryKey moves the
                ' cursor. RestaurarPosicaoFiltro puts them back once the local row is gone.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim obj_info as new EmpFiscalCTeInfo()
                obj_info.Empresa_ecte=objEmpFiscalCTeInfo.Empresa_ecte
				obj_info.NumeroNSU_ecte=objEmpFiscalCTeInfo.NumeroNSU_ecte
                MyBase.FindByPrimaryKey(obj_info)
                If not Me.DefaultView.EOF
                    ' Affects only the current row, the one FindByPrimaryKey found. AcceptChanges
                    ' on that same row keeps the removal from being treated as a pending change.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)	
                End If	
                MyBase.RestaurarPosicaoFiltro()
			End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    
    Public Function GetInfoData() As EmpFiscalCTeInfo
    
        Dim objEmpFiscalCTe As EmpFiscalCTeInfo = new EmpFiscalCTeInfo()

        ' The fields are copied unless EOF or BOF is true, which ADO reports when there is no
        ' current row. In that case an info object with default values is returned.
        If not Me.DefaultView.EOF AndAlso not Me.DefaultView.BOF Then
            objEmpFiscalCTe.Empresa_ecte=Empresa_ecte			
            objEmpFiscalCTe.NumeroNSU_ecte=NumeroNSU_ecte			
            objEmpFiscalCTe.ChaveCTe_ecte=ChaveCTe_ecte			
            objEmpFiscalCTe.ArquivoXML_ecte=ArquivoXML_ecte			
        End If
		
        Return objEmpFiscalCTe
        
    End Function
		
#End Region

#Region "Overrides Funcions"

    ''' <summary>
    ''' Re-exposes the parameterless base AddNew next to the Overloads version that takes an info
    ''' object.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
	

	
    Public Function LoadAll() As Boolean
        Dim params As ListDictionary  = Nothing
        ' Passes Nothing for params because the statement has no placeholders.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, params)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_ecte As Short, ByVal NumeroNSU_ecte As String) As Boolean
        Dim params As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""
		
         ' Parameters.Empresa_ecte and Parameters.NumeroNSU_ecte are read here for the declaration
         ' text and the bound values, in the same order GetWherePrimaryKey expects.
         params.Add(Parameters.Empresa_ecte, Empresa_ecte)
         params.Add(Parameters.NumeroNSU_ecte, NumeroNSU_ecte)

        Dim _strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
        
        ' strWhere is still empty at this point, so the text ends at WHERE. The key predicate is
        ' assigned on the next line and appended when LoadFromSql is called, giving the
        ' declaration text, then the SELECT, then the predicate.
        _strSQL &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " & strWhere
        strWhere = MyBase.GetWherePrimaryKey()
        
        Return MyBase.LoadFromSql(_strSQL & strWhere, params)
    End Function
	
	

#End Region

End Class
