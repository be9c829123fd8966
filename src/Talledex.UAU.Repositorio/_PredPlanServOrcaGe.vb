' Maps one database table, PredPlanServOrcaGe, onto an ADODB-backed entity with six columns.
' Num_opps is both the primary key and the identity column, so inserts leave it out and read it
' back through SCOPE_IDENTITY(). Typed and string properties read and write the current row
' through the base class. The Where, Aggregate and Joins helpers add conditions to the shared
' MyBase.Query object, and each reset method clears both the local caches and that query. AddNew,
' Insert, Alter and Delete take a PredPlanServOrcaGeInfo object, and GetInfoData copies the
' current row back into one.
Imports System
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports UAUADODB

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


Public MustInherit Class _PredPlanServOrcaGe
    Inherits SqlClientEntity
    
    ''' <summary>
    ''' Every SQL text built here and every where parameter added by the tear-off classes uses
    ''' QuerySource as the table name, so this value must match the database table.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "PredPlanServOrcaGe"
    End Sub
    
    ''' <summary>
    ''' Calls the base unchanged. The AddNew overload that takes an info object, further down, also
    ''' ends in this base call when it needs a fresh row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew
    End Sub
    
    ''' <summary>
    ''' Loads every row with a plain, parameterless SELECT. The table name is not bracketed here,
    ''' unlike the other statements in this class.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim listParameters As ListDictionary = Nothing
        
        Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), listParameters, CommandTypeEnum.adCmdText)
    End Function
    
    ''' <summary>
    ''' Loads the row whose Num_opps equals the argument. The SQL is built from three pieces in
    ''' order: the text from CriaDeclaracaoParametros for the one parameter, then "SELECT * FROM
    ''' [PredPlanServOrcaGe] WHERE ", then the text from GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_opps As Integer) As Boolean
        Dim listParameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""
        
        ' The Parameter object from Parameters.Num_opps is the key and the integer is the value.
        ' LoadFromSql receives this dictionary together with the command text.
        listParameters.Add(_PredPlanServOrcaGe.Parameters.Num_opps, Num_opps)
        
        Dim sqlCommand As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
        
        ' wherePrimaryKey is still empty at this point, so this concatenation adds nothing after
        ' "WHERE ". The real key condition is appended in the return statement, after it has been
        ' fetched on the next line.
        sqlCommand = (sqlCommand + ("SELECT * FROM [" + (Me.QuerySource + ("] WHERE " + wherePrimaryKey))))
        
        wherePrimaryKey = MyBase.GetWherePrimaryKey
        
        ' With Num_opps = 15, the text ends "... WHERE " followed by whatever GetWherePrimaryKey
        ' returned. The value 15 travels only inside listParameters, never in the SQL string.
        Return MyBase.LoadFromSql((sqlCommand + wherePrimaryKey), listParameters, CommandTypeEnum.adCmdText)
    End Function
    
    ''' <summary>
    ''' Creates the column-name object on first call and returns that same instance afterwards, so
    ''' COM callers get the names through instance properties instead of the Shared constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As _PredPlanServOrcaGe.PredPlanServOrcaGeColumnNames 
        If (Me.m_PredPlanServOrcaGeColumnNames Is Nothing)  Then
            Me.m_PredPlanServOrcaGeColumnNames = New _PredPlanServOrcaGe.PredPlanServOrcaGeColumnNames
        End If
        
        Return Me.m_PredPlanServOrcaGeColumnNames
    End Function
    
    ''' <summary>
    ''' Each typed accessor gives GetField this column's slot in the private fields holder plus the
    ''' column name. The getter and setter therefore share one Field for the column.
    ''' </summary>
    Public Overridable Property Num_opps() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_opps, "Num_opps"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.Num_opps, "Num_opps"), Value)
        End Set
    End Property
    
    Public Overridable Property NumPla_opps() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPla_opps, "NumPla_opps"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumPla_opps, "NumPla_opps"), Value)
        End Set
    End Property
    
    Public Overridable Property NumPlaPred_opps() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPlaPred_opps, "NumPlaPred_opps"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumPlaPred_opps, "NumPlaPred_opps"), Value)
        End Set
    End Property
    
    Public Overridable Property Tipo_opps() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_opps, "Tipo_opps"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(fields.Tipo_opps, "Tipo_opps"), Value)
        End Set
    End Property
    
    Public Overridable Property Latencia_opps() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Latencia_opps, "Latencia_opps"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(fields.Latencia_opps, "Latencia_opps"), Value)
        End Set
    End Property
    
    Public Overridable Property NumGe_opps() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumGe_opps, "NumGe_opps"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumGe_opps, "NumGe_opps"), Value)
        End Set
    End Property
    
    ''' <summary>
    ''' The string form of the key: a null column reads as String.Empty instead of raising an error
    ''' on conversion.
    ''' </summary>
    Public Overridable Property s_Num_opps() As String
        Get
            If MyBase.IsColumnNull("Num_opps") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_opps, "Num_opps"))
            End If
        End Get
        Set
            ' An empty string means "set to null", so it never reaches the integer parser. Any
            ' other text is parsed by SetIntegerAsString and stored through the typed property
            ' above.
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("Num_opps")
            Else
                Me.Num_opps = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same null and empty-string mapping as s_Num_opps, applied to NumPla_opps.
    ''' </summary>
    Public Overridable Property s_NumPla_opps() As String
        Get
            If MyBase.IsColumnNull("NumPla_opps") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPla_opps, "NumPla_opps"))
            End If
        End Get
        Set
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("NumPla_opps")
            Else
                Me.NumPla_opps = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same null and empty-string mapping, applied to NumPlaPred_opps.
    ''' </summary>
    Public Overridable Property s_NumPlaPred_opps() As String
        Get
            If MyBase.IsColumnNull("NumPlaPred_opps") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPlaPred_opps, "NumPlaPred_opps"))
            End If
        End Get
        Set
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("NumPlaPred_opps")
            Else
                Me.NumPlaPred_opps = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' For example, assigning "7" stores Byte 7 through Tipo_opps, while assigning "" marks
    ''' Tipo_opps as null. Text outside the Byte range fails inside SetByteAsString or the
    ''' conversion it returns to.
    ''' </summary>
    Public Overridable Property s_Tipo_opps() As String
        Get
            If MyBase.IsColumnNull("Tipo_opps") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_opps, "Tipo_opps"))
            End If
        End Get
        Set
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("Tipo_opps")
            Else
                Me.Tipo_opps = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same pattern for the Short column Latencia_opps; "" clears the column to null.
    ''' </summary>
    Public Overridable Property s_Latencia_opps() As String
        Get
            If MyBase.IsColumnNull("Latencia_opps") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Latencia_opps, "Latencia_opps"))
            End If
        End Get
        Set
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("Latencia_opps")
            Else
                Me.Latencia_opps = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same pattern for NumGe_opps; a null column reads back as String.Empty.
    ''' </summary>
    Public Overridable Property s_NumGe_opps() As String
        Get
            If MyBase.IsColumnNull("NumGe_opps") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumGe_opps, "NumGe_opps"))
            End If
        End Get
        Set
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("NumGe_opps")
            Else
                Me.NumGe_opps = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Created on first access and kept for the entity's lifetime. The cached WhereParameter
    ''' objects inside it therefore persist until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As _PredPlanServOrcaGe.WhereClause
        Get
            If (Me._whereClause Is Nothing)  Then
                Me._whereClause = New _PredPlanServOrcaGe.WhereClause(Me)
            End If
            
            Return Me._whereClause
        End Get
    End Property
    
    ''' <summary>
    ''' Created on first access and kept, like Where. Its cached AggregateParameter objects live
    ''' until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As _PredPlanServOrcaGe.AggregateClause
        Get
            If (Me._aggregateClause Is Nothing)  Then
                Me._aggregateClause = New _PredPlanServOrcaGe.AggregateClause(Me)
            End If
            
            Return Me._aggregateClause
        End Get
    End Property
    
    #Region "Where Clause"
    
        ''' <summary>
        ''' Gives one WhereParameter per column. Each column property caches the first parameter it
        ''' gets from TearOff, so reading Where.Num_opps twice adds only one condition to the
        ''' entity's query.
        ''' </summary>
        <ComVisible(false)>  Public Class WhereClause
            
            Public Sub New(ByVal entity As BusinessEntity) 
                Me._entity = entity
            End Sub
            
            ''' <summary>
            ''' The tear-off object is created once per WhereClause and holds no state of its own
            ''' besides the link back to this clause.
            ''' </summary>
            Public ReadOnly Property TearOff() As TearOffWhereParameter
                Get
                    If (Me.m_tearOff Is Nothing)  Then
                        Me.m_tearOff = New _PredPlanServOrcaGe.WhereClause.TearOffWhereParameter(Me)
                    End If
                    
                    Return Me.m_tearOff
                End Get
            End Property
            
            
            ''' <summary>
            ''' The first read goes through TearOff.Num_opps, which also adds the parameter to the
            ''' query. Later reads return the same object, so setting its value again changes the
            ''' existing condition instead of adding another.
            ''' </summary>
            Public ReadOnly Property Num_opps() As WhereParameter
                Get
                    If (Me._Num_opps_W Is Nothing)  Then
                        Me._Num_opps_W = Me.TearOff.Num_opps
                    End If
                    
                    Return Me._Num_opps_W
                End Get
            End Property
            
            Public ReadOnly Property NumPla_opps() As WhereParameter
                Get
                    If (Me._NumPla_opps_W Is Nothing)  Then
                        Me._NumPla_opps_W = Me.TearOff.NumPla_opps
                    End If
                    
                    Return Me._NumPla_opps_W
                End Get
            End Property
            
            Public ReadOnly Property NumPlaPred_opps() As WhereParameter
                Get
                    If (Me._NumPlaPred_opps_W Is Nothing)  Then
                        Me._NumPlaPred_opps_W = Me.TearOff.NumPlaPred_opps
                    End If
                    
                    Return Me._NumPlaPred_opps_W
                End Get
            End Property
            
            Public ReadOnly Property Tipo_opps() As WhereParameter
                Get
                    If (Me._Tipo_opps_W Is Nothing)  Then
                        Me._Tipo_opps_W = Me.TearOff.Tipo_opps
                    End If
                    
                    Return Me._Tipo_opps_W
                End Get
            End Property
            
            Public ReadOnly Property Latencia_opps() As WhereParameter
                Get
                    If (Me._Latencia_opps_W Is Nothing)  Then
                        Me._Latencia_opps_W = Me.TearOff.Latencia_opps
                    End If
                    
                    Return Me._Latencia_opps_W
                End Get
            End Property
            
            Public ReadOnly Property NumGe_opps() As WhereParameter
                Get
                    If (Me._NumGe_opps_W Is Nothing)  Then
                        Me._NumGe_opps_W = Me.TearOff.NumGe_opps
                    End If
                    
                    Return Me._NumGe_opps_W
                End Get
            End Property
            
            Private _Num_opps_W As WhereParameter = Nothing
            Private _NumPla_opps_W As WhereParameter = Nothing
            Private _NumPlaPred_opps_W As WhereParameter = Nothing
            Private _Tipo_opps_W As WhereParameter = Nothing
            Private _Latencia_opps_W As WhereParameter = Nothing
            Private _NumGe_opps_W As WhereParameter = Nothing
            
            ''' <summary>
            ''' Clears the six cached parameters and calls Query.FlushWhereParameters together. If
            ''' only the caches were cleared, later reads would add duplicates beside the old
            ''' conditions. If only the query were flushed, the properties would keep returning
            ''' parameters that are no longer part of it.
            ''' </summary>
            Public Sub WhereClauseReset()
                
                Me._Num_opps_W = Nothing
                Me._NumPla_opps_W = Nothing
                Me._NumPlaPred_opps_W = Nothing
                Me._Tipo_opps_W = Nothing
                Me._Latencia_opps_W = Nothing
                Me._NumGe_opps_W = Nothing
                Me._entity.Query.FlushWhereParameters
                
            End Sub
        
            Private _entity As BusinessEntity
            Private m_tearOff As TearOffWhereParameter
            
            ''' <summary>
            ''' Unlike the cached properties of WhereClause, each read here builds a new
            ''' WhereParameter and adds it to the query. Reading TearOff.Num_opps twice yields two
            ''' separate conditions on Num_opps.
            ''' </summary>
            <ComVisible(false)>  Public Class TearOffWhereParameter
                
                Public Sub New(ByVal clause As WhereClause) 
                    Me._clause = clause
                End Sub
                
                
                Public ReadOnly Property Num_opps() As WhereParameter
                    Get
                        ' The condition starts with the Equal operand and is registered under this
                        ' entity's QuerySource, so it applies to the PredPlanServOrcaGe table.
                        Dim param As WhereParameter = New WhereParameter(ColumnNames.Num_opps, Parameters.Num_opps, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                        Return param
                    End Get
                End Property
                
                Public ReadOnly Property NumPla_opps() As WhereParameter
                    Get
                        Dim param As WhereParameter = New WhereParameter(ColumnNames.NumPla_opps, Parameters.NumPla_opps, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                        Return param
                    End Get
                End Property
                
                Public ReadOnly Property NumPlaPred_opps() As WhereParameter
                    Get
                        Dim param As WhereParameter = New WhereParameter(ColumnNames.NumPlaPred_opps, Parameters.NumPlaPred_opps, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                        Return param
                    End Get
                End Property
                
                Public ReadOnly Property Tipo_opps() As WhereParameter
                    Get
                        Dim param As WhereParameter = New WhereParameter(ColumnNames.Tipo_opps, Parameters.Tipo_opps, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                        Return param
                    End Get
                End Property
                
                Public ReadOnly Property Latencia_opps() As WhereParameter
                    Get
                        Dim param As WhereParameter = New WhereParameter(ColumnNames.Latencia_opps, Parameters.Latencia_opps, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                        Return param
                    End Get
                End Property
                
                Public ReadOnly Property NumGe_opps() As WhereParameter
                    Get
                        Dim param As WhereParameter = New WhereParameter(ColumnNames.NumGe_opps, Parameters.NumGe_opps, WhereParameter.Operand.Equal)
                        Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, param)
                        Return param
                    End Get
                End Property
                
                
                Private _clause as WhereClause
            End Class
        End Class
    #End Region	
    
    #Region "Aggregate Clause"
    ''' <summary>
    ''' The aggregate counterpart of WhereClause: one cached AggregateParameter per column, each
    ''' obtained once from TearOff.
    ''' </summary>
    <ComVisible(false)>  Public Class AggregateClause
        
        Public Sub New(ByVal entity As BusinessEntity) 
            Me._entity = entity
        End Sub
        
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If (Me.m_tearOff Is Nothing)  Then
                    Me.m_tearOff = New _PredPlanServOrcaGe.AggregateClause.TearOffAggregateParameter(Me)
                End If
                
                Return Me.m_tearOff
            End Get
        End Property
        
        
        ''' <summary>
        ''' The first read adds an aggregate parameter for Num_opps to the query; later reads return
        ''' that same parameter.
        ''' </summary>
        Public ReadOnly Property Num_opps() As AggregateParameter
            Get
                If (Me._Num_opps_W Is Nothing)  Then
                    Me._Num_opps_W = Me.TearOff.Num_opps
                End If
                
                Return Me._Num_opps_W
            End Get
        End Property
        
        Public ReadOnly Property NumPla_opps() As AggregateParameter
            Get
                If (Me._NumPla_opps_W Is Nothing)  Then
                    Me._NumPla_opps_W = Me.TearOff.NumPla_opps
                End If
                
                Return Me._NumPla_opps_W
            End Get
        End Property
        
        Public ReadOnly Property NumPlaPred_opps() As AggregateParameter
            Get
                If (Me._NumPlaPred_opps_W Is Nothing)  Then
                    Me._NumPlaPred_opps_W = Me.TearOff.NumPlaPred_opps
                End If
                
                Return Me._NumPlaPred_opps_W
            End Get
        End Property
        
        Public ReadOnly Property Tipo_opps() As AggregateParameter
            Get
                If (Me._Tipo_opps_W Is Nothing)  Then
                    Me._Tipo_opps_W = Me.TearOff.Tipo_opps
                End If
                
                Return Me._Tipo_opps_W
            End Get
        End Property
        
        Public ReadOnly Property Latencia_opps() As AggregateParameter
            Get
                If (Me._Latencia_opps_W Is Nothing)  Then
                    Me._Latencia_opps_W = Me.TearOff.Latencia_opps
                End If
                
                Return Me._Latencia_opps_W
            End Get
        End Property
        
        Public ReadOnly Property NumGe_opps() As AggregateParameter
            Get
                If (Me._NumGe_opps_W Is Nothing)  Then
                    Me._NumGe_opps_W = Me.TearOff.NumGe_opps
                End If
                
                Return Me._NumGe_opps_W
            End Get
        End Property
        
        Private _Num_opps_W As AggregateParameter = Nothing
        Private _NumPla_opps_W As AggregateParameter = Nothing
        Private _NumPlaPred_opps_W As AggregateParameter = Nothing
        Private _Tipo_opps_W As AggregateParameter = Nothing
        Private _Latencia_opps_W As AggregateParameter = Nothing
        Private _NumGe_opps_W As AggregateParameter = Nothing
        
        ''' <summary>
        ''' Resets the caches and calls Query.FlushAggregateParameters together, for the same reason
        ''' as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()
            
            Me._Num_opps_W = Nothing
            Me._NumPla_opps_W = Nothing
            Me._NumPlaPred_opps_W = Nothing
            Me._Tipo_opps_W = Nothing
            Me._Latencia_opps_W = Nothing
            Me._NumGe_opps_W = Nothing
            Me._entity.Query.FlushAggregateParameters
            
        End Sub
        
        Private _entity As BusinessEntity
        Private m_tearOff As TearOffAggregateParameter
        
        ''' <summary>
        ''' Each read builds a new AggregateParameter and adds it to the query, so repeated reads
        ''' add repeated aggregates.
        ''' </summary>
        <ComVisible(false)>  Public Class TearOffAggregateParameter
            
            Public Sub New(ByVal clause As AggregateClause) 
                Me._clause = clause
            End Sub
            
            
            Public ReadOnly Property Num_opps() As AggregateParameter
                Get
                    ' Unlike the where tear-off, no table name is passed when adding the
                    ' parameter.
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Num_opps, Parameters.Num_opps)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property
            
            Public ReadOnly Property NumPla_opps() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumPla_opps, Parameters.NumPla_opps)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property
            
            Public ReadOnly Property NumPlaPred_opps() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumPlaPred_opps, Parameters.NumPlaPred_opps)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property
            
            Public ReadOnly Property Tipo_opps() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_opps, Parameters.Tipo_opps)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property
            
            Public ReadOnly Property Latencia_opps() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Latencia_opps, Parameters.Latencia_opps)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property
            
            Public ReadOnly Property NumGe_opps() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.NumGe_opps, Parameters.NumGe_opps)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property
            
            
            Private _clause as AggregateClause
        End Class
    End Class
    #End Region	
    
    #Region "Parameters"
    ''' <summary>
    ''' Each read returns the result of a fresh call to CriaADODBAParameter. Elsewhere, parameters
    ''' are compared by Name, never by object identity.
    ''' </summary>
    <ComVisible(false)>  Public class Parameters 
        
        Public Shared ReadOnly Property Num_opps() As Parameter
            Get
                ' The name carries the "@" prefix. GetInsertCommand and AddJoinCondition strip it
                ' to get the bare column name, so each name must be "@" plus the column name.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_opps", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property NumPla_opps() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPla_opps", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property NumPlaPred_opps() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPlaPred_opps", SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Tipo_opps() As Parameter
            Get
                ' TinyInt fits the Byte property Tipo_opps. Latencia_opps below uses SmallInt for
                ' its Short property, and the rest use Int for Integer.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_opps", SqlDbType.TinyInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Latencia_opps() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Latencia_opps", SqlDbType.SmallInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property NumGe_opps() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumGe_opps", SqlDbType.Int, 0)
            End Get
        End Property
        
    End Class
    #End Region	
    
    #Region "ColumnNames"
    
    ''' <summary>
    ''' Column names as constants. They are the keys passed to IsColumnNull, SetColumnNull and
    ''' GetField, and those calls must match the database column names exactly.
    ''' </summary>
    <ComVisible(false)>  Public class ColumnNames
        
        Public Const Num_opps As String = "Num_opps"
        Public Const NumPla_opps As String = "NumPla_opps"
        Public Const NumPlaPred_opps As String = "NumPlaPred_opps"
        Public Const Tipo_opps As String = "Tipo_opps"
        Public Const Latencia_opps As String = "Latencia_opps"
        Public Const NumGe_opps As String = "NumGe_opps"
    End Class
    #End Region	
    
    #Region "Properties"
    ''' <summary>
    ''' Holds one Field slot per column for the typed accessors. The slots start as Nothing, and
    ''' only GetField and the property setters in this holder touch them.
    ''' </summary>
    Private fields As New MyFields()
    
        ''' <summary>
        ''' A plain holder with one Field property per column. It has no logic beyond storing what
        ''' it is given.
        ''' </summary>
        Private class MyFields
            Public Property Num_opps() As Field
                Get
                    Return Me._Num_opps
                End Get
                Set
                    Me._Num_opps = Value
                End Set
            End Property
            
            Private _Num_opps As Field
            
            Public Property NumPla_opps() As Field
                Get
                    Return Me._NumPla_opps
                End Get
                Set
                    Me._NumPla_opps = Value
                End Set
            End Property
            
            Private _NumPla_opps As Field
            
            Public Property NumPlaPred_opps() As Field
                Get
                    Return Me._NumPlaPred_opps
                End Get
                Set
                    Me._NumPlaPred_opps = Value
                End Set
            End Property
            
            Private _NumPlaPred_opps As Field
            
            Public Property Tipo_opps() As Field
                Get
                    Return Me._Tipo_opps
                End Get
                Set
                    Me._Tipo_opps = Value
                End Set
            End Property
            
            Private _Tipo_opps As Field
            
            Public Property Latencia_opps() As Field
                Get
                    Return Me._Latencia_opps
                End Get
                Set
                    Me._Latencia_opps = Value
                End Set
            End Property
            
            Private _Latencia_opps As Field
            
            Public Property NumGe_opps() As Field
                Get
                    Return Me._NumGe_opps
                End Get
                Set
                    Me._NumGe_opps = Value
                End Set
            End Property
            
            Private _NumGe_opps As Field
        End Class
    #End Region	
    
    #Region "Where Clause"
    ''' <summary>
    ''' Backing field for the lazily created Where property.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    #End Region	
    
    #Region "Aggregate Clause"
    ''' <summary>
    ''' Backing field for the lazily created Aggregate property.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    #End Region	
    
    ''' <summary>
    ''' Builds an INSERT over every parameter except Num_opps, then adds a SELECT that assigns
    ''' SCOPE_IDENTITY() to a final "?" bound to Num_opps as an output parameter. ADODB binds "?"
    ''' markers by position, so the five value markers match the first five parameters and the last
    ''' marker matches Num_opps. That works only because CreateParameters appends Num_opps last.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim vColumn As StringBuilder = New StringBuilder()
        Dim vParam As StringBuilder = New StringBuilder()
        
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        Me.CreateParameters(CType(cmd,Command))
        
        Dim p As Parameter 
        ' Parameters are matched by Name, so Num_opps is left out of the column and value lists
        ' even though it is in cmd.Parameters.
        For Each p In cmd.Parameters
            If (p.Name = _PredPlanServOrcaGe.Parameters.Num_opps.Name)  Then
                ' coluna que não será inserida
                
            Else
                vColumn.Append("[")
                ' For example, "@NumPla_opps" becomes the column "[NumPla_opps],".
                vColumn.Append(p.Name.Replace("@", ""))
                vColumn.Append("],")
                vParam.Append("?,")
                
            End If
            
        Next
        
        Dim identityParameter As Parameter = New ParameterClass()
        ' The parameter is looked up by name in the command's collection, so the Direction change
        ' applies to the Num_opps parameter that was appended. Its value after execution is the
        ' identity the database generated.
        identityParameter = cmd.Parameters.Item(_PredPlanServOrcaGe.Parameters.Num_opps.Name)
        identityParameter.Direction = ParameterDirectionEnum.adParamOutput
        
        ' ToString(0, Length - 1) drops the trailing comma. The result is INSERT INTO
        ' [PredPlanServOrcaGe]
        ' ([NumPla_opps],[NumPlaPred_opps],[Tipo_opps],[Latencia_opps],[NumGe_opps]) VALUES
        ' (?,?,?,?,?) SELECT ? = SCOPE_IDENTITY(), which uses six markers for six parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, vColumn.ToString(0, (vColumn.Length - 1)), vParam.ToString(0, (vParam.Length - 1)), "?"})
        
        Return cmd
    End Function
    
    ''' <summary>
    ''' The UPDATE text comes from GetSQLUpdate over the same parameter list that CreateParameters
    ''' fills. Because "?" markers bind by position, reordering CreateParameters also changes what
    ''' this command binds.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        Me.CreateParameters(CType(cmd,Command))
        
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        
        Return cmd
    End Function
    
    ''' <summary>
    ''' Only the key parameter is appended. The command text is whatever CriaDeclaracaoParametros
    ''' returns for that command, followed by the DELETE limited by GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim whereBuilder As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()
        
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        cmd.Parameters.Append(_PredPlanServOrcaGe.Parameters.Num_opps)
        
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        
        cmd.CommandText = (cmd.CommandText + ("DELETE FROM [" + (Me.QuerySource + ("] WHERE " + Me.GetWherePrimaryKey))))
        
        Return cmd
    End Function
    
    ''' <summary>
    ''' Fixes the parameter order for the insert and update commands: the five data columns first,
    ''' then Num_opps last. The insert's trailing identity marker relies on Num_opps coming last.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_PredPlanServOrcaGe.Parameters.NumPla_opps)
        cmd.Parameters.Append(_PredPlanServOrcaGe.Parameters.NumPlaPred_opps)
        cmd.Parameters.Append(_PredPlanServOrcaGe.Parameters.Tipo_opps)
        cmd.Parameters.Append(_PredPlanServOrcaGe.Parameters.Latencia_opps)
        cmd.Parameters.Append(_PredPlanServOrcaGe.Parameters.NumGe_opps)
        cmd.Parameters.Append(_PredPlanServOrcaGe.Parameters.Num_opps)
        
    End Sub
    
    ''' <summary>
    ''' Num_opps is the single key column. GetWherePrimaryKey and the Delete and FindByPrimaryKey
    ''' calls in the base class work from this list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()  
        Return New String() {"Num_opps"}
    End Function
    
    ''' <summary>
    ''' The same column is the identity. That is why the insert command leaves it out of the VALUES
    ''' list and reads it back as an output parameter.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_opps"
    End Function
    
    
    ''' <summary>
    ''' Backing field for ColumnNamesCOM, created on first call.
    ''' </summary>
    Private m_PredPlanServOrcaGeColumnNames As PredPlanServOrcaGeColumnNames
    
    ''' <summary>
    ''' Repeats the ColumnNames constants as instance properties. ComClass exposes instance members
    ''' to COM, and COM interop does not reach Shared or constant members.
    ''' </summary>
    <ComClass()>  Public class PredPlanServOrcaGeColumnNames
        
        Public ReadOnly Property Num_opps() As String
            Get
                Return _PredPlanServOrcaGe.ColumnNames.Num_opps
            End Get
        End Property
        
        Public ReadOnly Property NumPla_opps() As String
            Get
                Return _PredPlanServOrcaGe.ColumnNames.NumPla_opps
            End Get
        End Property
        
        Public ReadOnly Property NumPlaPred_opps() As String
            Get
                Return _PredPlanServOrcaGe.ColumnNames.NumPlaPred_opps
            End Get
        End Property
        
        Public ReadOnly Property Tipo_opps() As String
            Get
                Return _PredPlanServOrcaGe.ColumnNames.Tipo_opps
            End Get
        End Property
        
        Public ReadOnly Property Latencia_opps() As String
            Get
                Return _PredPlanServOrcaGe.ColumnNames.Latencia_opps
            End Get
        End Property
        
        Public ReadOnly Property NumGe_opps() As String
            Get
                Return _PredPlanServOrcaGe.ColumnNames.NumGe_opps
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward, so each call
    ''' costs up to RowCount moves. Index &lt;= 0 lands on the first row. Index &gt;= RowCount
    ''' steps RowCount - 1 times and ends on the last row. Example: with 5 rows, Index 2 gives
    ''' the third row and Index 7 gives the last row. With 0 rows, any Index only rewinds.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)        
        Dim i as Integer
        If (Index >= MyBase.RowCount)  Then
            MyBase.Rewind
            For i = 0 to MyBase.RowCount - 2
                
                MyBase.MoveNext
            Next i
            
        ElseIf (Index <= 0)  Then
            MyBase.Rewind
            
        Else
            MyBase.Rewind
            For i = 0 to Index -1
                
                MyBase.MoveNext
            Next i
            
        End If
        
        
    End Sub
    
    #Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter from JoinsProxy and offers one JoinCondition per column of this
    ''' table. Conditions live in the JoinParameter's JoinConditions dictionary, keyed by column
    ''' text, so a column gets at most one condition per key.
    ''' </summary>
    <ComVisible(false)>  Public Class JoinClause
        
        Public Sub New(ByVal JParameter As JoinParameter) 
            Me._joinparameter = JParameter
        End Sub
        
        ''' <summary>
        ''' The tear-off shares this clause's JoinParameter, so conditions it creates land in the
        ''' same dictionary that AddJoinCondition checks.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If (Me.m_tearOff Is Nothing)  Then
                    Me.m_tearOff = New _PredPlanServOrcaGe.JoinClause.TearOffJoinParameter(Me._joinparameter)
                End If
                
                Return Me.m_tearOff
            End Get
        End Property
        
        
        
        ''' <summary>
        ''' Passes the column name straight to the join parameter's result-column list; no check or
        ''' prefixing is done here.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        
        ''' <summary>
        ''' Empties the dictionary and the six cached conditions together. Cached properties must
        ''' not hand back conditions the dictionary no longer holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_opps_J = Nothing
            Me._NumPla_opps_J = Nothing
            Me._NumPlaPred_opps_J = Nothing
            Me._Tipo_opps_J = Nothing
            Me._Latencia_opps_J = Nothing
            Me._NumGe_opps_J = Nothing
        End Sub
        
        ''' <summary>
        ''' Builds the dictionary key from the parameter name without "@". With no FromJoinClause,
        ''' the key is the bare name, for example "NumGe_opps". With a clause whose alias is T1, it
        ''' becomes "[T1].[NumGe_opps]". An existing key is reused as is, so Operand only takes
        ''' effect when the condition is first created.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _PredPlanServOrcaGe.JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim JoinColumnName As String
            If (FromJoinClause Is Nothing)  Then
                JoinColumnName = ColumnParameter.Name.Replace("@", "")
                
            Else
                JoinColumnName = (("[" + FromJoinClause._joinparameter.JoinedAlias + "].[") _
                            + (ColumnParameter.Name.Replace("@", "") + "]"))
                
            End If
            
            
            Dim joc As JoinCondition
            If Me._joinparameter.JoinConditions.ContainsKey(JoinColumnName) Then
                joc = CType(Me._joinparameter.JoinConditions.Item(JoinColumnName),JoinCondition)
                
            Else
                ' A new condition gets an empty string and False for its third and fifth arguments
                ' and Nothing for the last two; only the key, parameter and operand come from the
                ' caller.
                joc = New JoinCondition(JoinColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joc)
                
            End If
            
            Return joc
        End Function
        
        ''' <summary>
        ''' The first read gets or creates the "Num_opps" condition through TearOff and caches it in
        ''' this JoinClause. Because JoinsProxy.Item builds a new JoinClause on each lookup, the
        ''' cache lasts only as long as one wrapper, while the dictionary entry remains.
        ''' </summary>
        Public ReadOnly Property Num_opps() As JoinCondition
            Get
                If (Me._Num_opps_J Is Nothing)  Then
                    Me._Num_opps_J = Me.TearOff.Num_opps
                End If
                
                Return Me._Num_opps_J
            End Get
        End Property
        
        Public ReadOnly Property NumPla_opps() As JoinCondition
            Get
                If (Me._NumPla_opps_J Is Nothing)  Then
                    Me._NumPla_opps_J = Me.TearOff.NumPla_opps
                End If
                
                Return Me._NumPla_opps_J
            End Get
        End Property
        
        Public ReadOnly Property NumPlaPred_opps() As JoinCondition
            Get
                If (Me._NumPlaPred_opps_J Is Nothing)  Then
                    Me._NumPlaPred_opps_J = Me.TearOff.NumPlaPred_opps
                End If
                
                Return Me._NumPlaPred_opps_J
            End Get
        End Property
        
        Public ReadOnly Property Tipo_opps() As JoinCondition
            Get
                If (Me._Tipo_opps_J Is Nothing)  Then
                    Me._Tipo_opps_J = Me.TearOff.Tipo_opps
                End If
                
                Return Me._Tipo_opps_J
            End Get
        End Property
        
        Public ReadOnly Property Latencia_opps() As JoinCondition
            Get
                If (Me._Latencia_opps_J Is Nothing)  Then
                    Me._Latencia_opps_J = Me.TearOff.Latencia_opps
                End If
                
                Return Me._Latencia_opps_J
            End Get
        End Property
        
        Public ReadOnly Property NumGe_opps() As JoinCondition
            Get
                If (Me._NumGe_opps_J Is Nothing)  Then
                    Me._NumGe_opps_J = Me.TearOff.NumGe_opps
                End If
                
                Return Me._NumGe_opps_J
            End Get
        End Property
        
        Private _Num_opps_J As JoinCondition = Nothing
        Private _NumPla_opps_J As JoinCondition = Nothing
        Private _NumPlaPred_opps_J As JoinCondition = Nothing
        Private _Tipo_opps_J As JoinCondition = Nothing
        Private _Latencia_opps_J As JoinCondition = Nothing
        Private _NumGe_opps_J As JoinCondition = Nothing
        
        Private _joinparameter As JoinParameter
        Private m_tearOff As TearOffJoinParameter
        
        
        ''' <summary>
        ''' Each property looks up its bare column name in JoinConditions and creates the condition
        ''' only when it is missing. The keys match the ones AddJoinCondition builds when
        ''' FromJoinClause is Nothing, so the two paths share entries.
        ''' </summary>
        <ComVisible(false)>  Public Class TearOffJoinParameter
            
            Public Sub New(ByVal clause As JoinParameter) 
                Me._clause = clause
            End Sub
            
            Public ReadOnly Property Num_opps() As JoinCondition
                Get
                    Dim condition As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey("Num_opps") Then
                        condition = CType(Me._clause.JoinConditions.Item("Num_opps"),JoinCondition)
                    Else
                        ' The last argument is the literal table name, the same text the
                        ' constructor puts in QuerySource.
                        condition = New JoinCondition(ColumnNames.Num_opps, _PredPlanServOrcaGe.Parameters.Num_opps, "", WhereParameter.Operand.Equal, False, Nothing, "PredPlanServOrcaGe")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property
            
            Public ReadOnly Property NumPla_opps() As JoinCondition
                Get
                    Dim condition As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey("NumPla_opps") Then
                        condition = CType(Me._clause.JoinConditions.Item("NumPla_opps"),JoinCondition)
                    Else
                        condition = New JoinCondition(ColumnNames.NumPla_opps, _PredPlanServOrcaGe.Parameters.NumPla_opps, "", WhereParameter.Operand.Equal, False, Nothing, "PredPlanServOrcaGe")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property
            
            Public ReadOnly Property NumPlaPred_opps() As JoinCondition
                Get
                    Dim condition As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey("NumPlaPred_opps") Then
                        condition = CType(Me._clause.JoinConditions.Item("NumPlaPred_opps"),JoinCondition)
                    Else
                        condition = New JoinCondition(ColumnNames.NumPlaPred_opps, _PredPlanServOrcaGe.Parameters.NumPlaPred_opps, "", WhereParameter.Operand.Equal, False, Nothing, "PredPlanServOrcaGe")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property
            
            Public ReadOnly Property Tipo_opps() As JoinCondition
                Get
                    Dim condition As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey("Tipo_opps") Then
                        condition = CType(Me._clause.JoinConditions.Item("Tipo_opps"),JoinCondition)
                    Else
                        condition = New JoinCondition(ColumnNames.Tipo_opps, _PredPlanServOrcaGe.Parameters.Tipo_opps, "", WhereParameter.Operand.Equal, False, Nothing, "PredPlanServOrcaGe")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property
            
            Public ReadOnly Property Latencia_opps() As JoinCondition
                Get
                    Dim condition As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey("Latencia_opps") Then
                        condition = CType(Me._clause.JoinConditions.Item("Latencia_opps"),JoinCondition)
                    Else
                        condition = New JoinCondition(ColumnNames.Latencia_opps, _PredPlanServOrcaGe.Parameters.Latencia_opps, "", WhereParameter.Operand.Equal, False, Nothing, "PredPlanServOrcaGe")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property
            
            Public ReadOnly Property NumGe_opps() As JoinCondition
                Get
                    Dim condition As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey("NumGe_opps") Then
                        condition = CType(Me._clause.JoinConditions.Item("NumGe_opps"),JoinCondition)
                    Else
                        condition = New JoinCondition(ColumnNames.NumGe_opps, _PredPlanServOrcaGe.Parameters.NumGe_opps, "", WhereParameter.Operand.Equal, False, Nothing, "PredPlanServOrcaGe")
                        Me._clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property
            
            
            Private _clause as JoinParameter
        End Class
        
        
        
    End Class
        
    ''' <summary>
    ''' A join list whose indexer wraps the stored JoinParameter for an alias in a new JoinClause on
    ''' every call. An alias that is not in the list returns Nothing instead of throwing.
    ''' </summary>
    <ComVisible(false)>  Public Class JoinsProxy
        Inherits ListJoinsParameter
        
        Public Sub New() 
        End Sub
        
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
        
        Private _joins As JoinsProxy = Nothing
    #End Region	
    
    ''' <summary>
    ''' Created on first access and passed to Query.SetJoins only then. Later reads return the same
    ''' list, so joins added through it are already attached to the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (Me._joins Is Nothing)  Then
                Me._joins = New JoinsProxy()
                MyBase.Query.SetJoins(Me._joins)
                
            End If
            
            Return Me._joins
        End Get
    End Property
    
    ''' <summary>
    ''' Runs ValidaDadosNotNull. A bare Throw rethrows any exception with its original stack trace.
    ''' </summary>
    Private Sub ValidaDados (ByVal objPredPlanServOrcaGeInfo as PredPlanServOrcaGeInfo)
        
        Try
            
            Me.ValidaDadosNotNull(objPredPlanServOrcaGeInfo)
        
        Catch ex As Exception
            Throw
            
        End Try
        
    End Sub
    
    Private Sub ValidaDELETE(ByVal Num_opps as Integer)
       
    End Sub
    
    Private Sub ValidaDadosNotNull (ByVal objPredPlanServOrcaGeInfo as PredPlanServOrcaGeInfo)
        Dim Msg As String = ""
        Try
            
            
            If (Msg <> "")  Then
                Throw new ExceptionValoresInvalidos("", Msg)
                
            End If
            
        Catch ex As Exception
            Throw
                    
        End Try
                
    End Sub
    
    ''' <summary>
    ''' Fills a row from the info object. With rows loaded, it first looks up the info's key. An EOF
    ''' view after that lookup means no match, so a new row is added; otherwise the fields below
    ''' overwrite the row found. With no rows, a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew (ByVal objPredPlanServOrcaGeInfo as PredPlanServOrcaGeInfo)
        
        Try
            Me.ValidaDados(objPredPlanServOrcaGeInfo)
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objPredPlanServOrcaGeInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            
            ' Num_opps is not copied, so the key of a new row is left to the identity insert.
            ' NumPla_opps, NumPlaPred_opps and NumGe_opps are copied without a null check.
            Me.NumPla_opps = objPredPlanServOrcaGeInfo.NumPla_opps
            Me.NumPlaPred_opps = objPredPlanServOrcaGeInfo.NumPlaPred_opps
            ' Tipo_opps and Latencia_opps carry nulls across: a null in the info object becomes a
            ' null column instead of a default number.
            If objPredPlanServOrcaGeInfo.IsColumnNull(objPredPlanServOrcaGeInfo.ColumnNames.Tipo_opps) Then
                Me.SetColumnNull(objPredPlanServOrcaGeInfo.ColumnNames.Tipo_opps)
            Else
                Me.Tipo_opps = objPredPlanServOrcaGeInfo.Tipo_opps
            End If
            If objPredPlanServOrcaGeInfo.IsColumnNull(objPredPlanServOrcaGeInfo.ColumnNames.Latencia_opps) Then
                Me.SetColumnNull(objPredPlanServOrcaGeInfo.ColumnNames.Latencia_opps)
            Else
                Me.Latencia_opps = objPredPlanServOrcaGeInfo.Latencia_opps
            End If
            Me.NumGe_opps = objPredPlanServOrcaGeInfo.NumGe_opps
        Catch ex As Exception
            Throw
        End Try
    End Sub
    
    ''' <summary>
    ''' Validates and hands the info object to MyBase.Insert. The returned value is read from the
    ''' info's Num_opps afterwards, so it is whatever that base call leaves there.
    ''' </summary>
    Public Function Insert (ByVal objPredPlanServOrcaGeInfo as PredPlanServOrcaGeInfo) As Integer
        
        Try
            Me.ValidaDados(objPredPlanServOrcaGeInfo)
            MyBase.Insert(objPredPlanServOrcaGeInfo)
            Return objPredPlanServOrcaGeInfo.Num_opps
        Catch ex As Exception
            Throw
            
        End Try
        
    End Function
    
    ''' <summary>
    ''' Validates and then updates through MyBase.Alter with the whole info object.
    ''' </summary>
    Public Sub Alter (ByVal objPredPlanServOrcaGeInfo as PredPlanServOrcaGeInfo)
        
        Try
            Me.ValidaDados(objPredPlanServOrcaGeInfo)
            MyBase.Alter(objPredPlanServOrcaGeInfo)
            
        Catch ex As Exception
            Throw
            
        End Try
        
    End Sub
    
    ''' <summary>
    ''' Builds an info object carrying only the key and delegates to the info overload, so both
    ''' overloads delete the same way.
    ''' </summary>
    Public Sub Delete (ByVal Num_opps As Integer)
        
        Try
            Me.ValidaDELETE(Num_opps)
            Dim objPredPlanServOrcaGeInfo as PredPlanServOrcaGeInfo
            objPredPlanServOrcaGeInfo = New PredPlanServOrcaGeInfo()
            objPredPlanServOrcaGeInfo.Num_opps = Num_opps
            Me.Delete(objPredPlanServOrcaGeInfo)
            
        Catch ex As Exception
            Throw
            
        End Try
        
    End Sub
    
    ''' <summary>
    ''' Deletes in the database through MyBase.Delete, then removes the same row from the loaded
    ''' recordset so the local data matches. The position and filter are saved before
    ''' FindByPrimaryKey moves the cursor and restored afterwards. That step is skipped when no rows
    ''' are loaded.
    ''' </summary>
    Public Sub Delete (ByVal objPredPlanServOrcaGeInfo as PredPlanServOrcaGeInfo)
        Dim objPredPlanServOrcaGe As PredPlanServOrcaGe = New  PredPlanServOrcaGe()
        
        Try
            Me.ValidaDELETE(objPredPlanServOrcaGeInfo.Num_opps)
        
            MyBase.Delete(objPredPlanServOrcaGeInfo)
            If Me.RowCount <> 0 Then
                ' salvar linha atual e o filtro.
                Me.ArmazenarPosicaoEFiltro()
                Dim aobjPredPlanServOrcaGeInfo As PredPlanServOrcaGeInfo = New PredPlanServOrcaGeInfo
                aobjPredPlanServOrcaGeInfo.Num_opps = objPredPlanServOrcaGeInfo.Num_opps
                ' The lookup uses a fresh info object that holds only the key, so no other field
                ' of the caller's object affects which row is found.
                Me.FindByPrimaryKey(aobjPredPlanServOrcaGeInfo)
                If Not Me.DefaultView.EOF Then
                    ' Deletes only the current record, which is the one just found, and accepts
                    ' that change for it alone, leaving other pending edits untouched. An EOF view
                    ' means the row was not loaded, and nothing is removed locally.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                'Restaura filtro e posição currente.
                Me.RestaurarPosicaoFiltro()
            End If
        
        Catch ex As Exception
            Throw
            
        End Try
        
    End Sub
    
    Public Function GetInfoData() as PredPlanServOrcaGeInfo
            
        Dim objPredPlanServOrcaGeInfo As PredPlanServOrcaGeInfo = New PredPlanServOrcaGeInfo()
        ' This test is false when the view is at BOF or EOF, which for an ADODB recordset
        ' means it has no current row. In that case a fresh info object with nothing
        ' assigned is returned.
        If Not Me.DefaultView.EOF = True AndAlso Not Me.DefaultView.BOF = True Then
            
            ' The key and the two non-nullable integer columns are copied directly. The nullable
            ' columns below are copied only when they hold a value.
            objPredPlanServOrcaGeInfo.Num_opps = Me.Num_opps
            
            objPredPlanServOrcaGeInfo.NumPla_opps = Me.NumPla_opps
            
            objPredPlanServOrcaGeInfo.NumPlaPred_opps = Me.NumPlaPred_opps
            
            ' A null Tipo_opps or Latencia_opps leaves that member of the info object as the fresh
            ' instance left it.
            If Not Me.IsColumnNull("Tipo_opps") Then
                objPredPlanServOrcaGeInfo.Tipo_opps = Me.Tipo_opps
            End If
            
            If Not Me.IsColumnNull("Latencia_opps") Then
                objPredPlanServOrcaGeInfo.Latencia_opps = Me.Latencia_opps
            End If
            
            objPredPlanServOrcaGeInfo.NumGe_opps = Me.NumGe_opps
            
        
        End If
        Return objPredPlanServOrcaGeInfo
    End Function
End Class
