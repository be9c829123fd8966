' Maps rows of the ListaPrecoReferenciaObrasExcluidas table, keyed by Empresa_lproe,
' NumLista_lproe and Obra_lproe, onto an entity built on SqlClientEntity, with typed and
' string-valued accessors for its five columns. Loads run SELECT text through LoadFromSql. Saves
' go through the base class, which asks this class for INSERT, UPDATE and DELETE commands whose
' parameters all come from the nested Parameters factory. Info objects enter through AddNew,
' Insert, Alter and Delete, each of which validates before acting, and GetInfoData copies the
' current row back out. Nested Where, Aggregate and Joins builders add conditions to the base
' Query and reuse one entry per column until they are reset.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
imports UAUADODB


''' <summary>
''' Abstract base that gives SqlClientEntity the table name, column metadata and command builders it
''' needs; Delete creates the concrete ListaPrecoReferenciaObrasExcluidas type that derives from it.
''' </summary>
MustInherit Public Class _ListaPrecoReferenciaObrasExcluidas
    Inherits SqlClientEntity

    Public Sub New() 
        ' QuerySource is the table name placed into the SELECT, INSERT and DELETE text below, so
        ' it is set here before any load or save can run.
        Me.QuerySource = "ListaPrecoReferenciaObrasExcluidas"
    End Sub

    ''' <summary>
    ''' The parameterless AddNew only delegates to the base; the overload that takes an info object
    ''' is the one that validates and fills the columns.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew
    End Sub

    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing
    
        ' Passing Nothing as the parameter list sends the text with no bound values, so every row
        ' of the table is loaded.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
        
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_lproe As Short, ByVal NumLista_lproe As Integer, ByVal Obra_lproe As String) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        Dim WhereCommand As String = ""
        ' The parameters are added in the order Empresa, NumLista, Obra, which matches
        ' GetPrimaryKeyFields and GetDeleteCommand, so the three stay in step if the key changes.
        parameters.Add(_ListaPrecoReferenciaObrasExcluidas.Parameters.Empresa_lproe, Empresa_lproe)
        parameters.Add(_ListaPrecoReferenciaObrasExcluidas.Parameters.NumLista_lproe, NumLista_lproe)
        parameters.Add(_ListaPrecoReferenciaObrasExcluidas.Parameters.Obra_lproe, Obra_lproe)
        
        Dim parametersCommand As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' WhereCommand is still empty at this point, so this line only appends "SELECT * FROM
        ' [...] WHERE ". The key condition is read on the next step and appended in the
        ' LoadFromSql call, which gives the declarations, then the SELECT, then the key condition.
        parametersCommand += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + WhereCommand

        WhereCommand = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(parametersCommand + WhereCommand, parameters, CommandTypeEnum.adCmdText)

    End Function
           
    Private m_ListaPrecoReferenciaObrasExcluidasColumnNames As ListaPrecoReferenciaObrasExcluidasColumnNames

    ''' <summary>
    ''' Created on first call and then reused, so COM clients get one object whose properties return
    ''' the ColumnNames constants, which are themselves hidden from COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As ListaPrecoReferenciaObrasExcluidasColumnNames

        If (m_ListaPrecoReferenciaObrasExcluidasColumnNames Is Nothing) Then 
            m_ListaPrecoReferenciaObrasExcluidasColumnNames = New ListaPrecoReferenciaObrasExcluidasColumnNames()
        End If
        
        Return m_ListaPrecoReferenciaObrasExcluidasColumnNames
        
    End Function
    
    ''' <summary>
    ''' Each typed accessor reads or writes the current row: it passes its Field slot from fields,
    ''' together with the column name, to GetField and converts with the matching Get or Set helper.
    ''' </summary>
    Public Overridable Property NumLista_lproe As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumLista_lproe, "NumLista_lproe"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumLista_lproe, "NumLista_lproe"), value)
        End Set
    End Property

    Public Overridable Property Empresa_lproe As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_lproe, "Empresa_lproe"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(fields.Empresa_lproe, "Empresa_lproe"), value)
        End Set
    End Property

    Public Overridable Property Obra_lproe As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_lproe, "Obra_lproe"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.Obra_lproe, "Obra_lproe"), value)
        End Set
    End Property

    Public Overridable Property UsrCad_lproe As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_lproe, "UsrCad_lproe"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.UsrCad_lproe, "UsrCad_lproe"), value)
        End Set
    End Property

    Public Overridable Property DataCad_lproe As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_lproe, "DataCad_lproe"))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_lproe, "DataCad_lproe"), value)
        End Set
    End Property

    
    ''' <summary>
    ''' String-valued twins of the typed properties: a null column reads as String.Empty, and
    ''' assigning String.Empty stores null instead of a value. For example, s_NumLista_lproe = ""
    ''' nulls the column, while "42" goes through SetIntegerAsString and is written by
    ''' NumLista_lproe.
    ''' </summary>
    Public Overridable Property s_NumLista_lproe As String
        Get
            ' The null test returns early, so no conversion is run on a null column.
            If MyBase.IsColumnNull(ColumnNames.NumLista_lproe) Then
                Return String.Empty
            End If
            
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumLista_lproe, "NumLista_lproe"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumLista_lproe)
            Else
                Me.NumLista_lproe = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_Empresa_lproe As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_lproe) Then
                Return String.Empty
            End If
            
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_lproe, "Empresa_lproe"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_lproe)
            Else
                Me.Empresa_lproe = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_Obra_lproe As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_lproe) Then
                Return String.Empty
            End If
            
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_lproe, "Obra_lproe"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Obra_lproe)
            Else
                Me.Obra_lproe = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_UsrCad_lproe As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_lproe) Then
                Return String.Empty
            End If
            
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_lproe, "UsrCad_lproe"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_lproe)
            Else
                Me.UsrCad_lproe = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    
    Public Overridable Property s_DataCad_lproe As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_lproe) Then
                Return String.Empty
            End If
            
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_lproe, "DataCad_lproe"))
        End Get
        Set
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_lproe)
            Else
                Me.DataCad_lproe = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    

    ''' <summary>
    ''' Each getter calls CriaADODBAParameter again on every access instead of holding a stored
    ''' Parameter. Size 0 is passed for the fixed-width types, and the varchar lengths are 5 for
    ''' Obra_lproe and 8 for UsrCad_lproe.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(false)> Public Class Parameters
        
        Public Shared ReadOnly Property NumLista_lproe As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumLista_lproe", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Empresa_lproe As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_lproe", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property Obra_lproe As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_lproe", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        
        Public Shared ReadOnly Property UsrCad_lproe As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_lproe", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        
        Public Shared ReadOnly Property DataCad_lproe As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_lproe", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        
    End Class

    ''' <summary>
    ''' Marked ComClass so COM callers can read the column names; each property returns the constant
    ''' of the same name.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class ListaPrecoReferenciaObrasExcluidasColumnNames
        
        Public ReadOnly Property NumLista_lproe() As String
            Get
                Return ColumnNames.NumLista_lproe
            End Get
        End Property
        
        Public ReadOnly Property Empresa_lproe() As String
            Get
                Return ColumnNames.Empresa_lproe
            End Get
        End Property
        
        Public ReadOnly Property Obra_lproe() As String
            Get
                Return ColumnNames.Obra_lproe
            End Get
        End Property
        
        Public ReadOnly Property UsrCad_lproe() As String
            Get
                Return ColumnNames.UsrCad_lproe
            End Get
        End Property
        
        Public ReadOnly Property DataCad_lproe() As String
            Get
                Return ColumnNames.DataCad_lproe
            End Get
        End Property
        
    End Class
    
    ''' <summary>
    ''' These constants are the exact column names passed to IsColumnNull, WhereParameter,
    ''' AggregateParameter and JoinCondition, so all of them refer to columns through this one
    ''' place.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(false)> Public Class ColumnNames
        
        Public Const NumLista_lproe As String = "NumLista_lproe"
        Public Const Empresa_lproe As String = "Empresa_lproe"
        Public Const Obra_lproe As String = "Obra_lproe"
        Public Const UsrCad_lproe As String = "UsrCad_lproe"
        Public Const DataCad_lproe As String = "DataCad_lproe"
        
    End Class

    
    ''' <summary>
    ''' Holds one Field slot per column for GetField; the single instance in fields belongs to this
    ''' entity.
    ''' </summary>
    Private Class MyFields

        Public Property NumLista_lproe as UAUADODB.Field

        Public Property Empresa_lproe as UAUADODB.Field

        Public Property Obra_lproe as UAUADODB.Field

        Public Property UsrCad_lproe as UAUADODB.Field

        Public Property DataCad_lproe as UAUADODB.Field

    End Class

    Private fields As New MyFields()
    Private _whereClause As WhereClause = Nothing
    
    ''' <summary>
    ''' Builds equality filters on the entity's Query. The first read of a column property creates a
    ''' WhereParameter through TearOff and registers it under QuerySource; later reads return that
    ''' same parameter, so each column adds at most one condition until WhereClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(false)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Every property read here creates and registers a new WhereParameter, so reading the same
        ''' one twice adds two conditions on that column; the cached properties of WhereClause avoid
        ''' this.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(false)> Public Class TearOffWhereParameter


            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
    

            Public ReadOnly Property NumLista_lproe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLista_lproe, Parameters.NumLista_lproe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_lproe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_lproe, Parameters.Empresa_lproe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_lproe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_lproe, Parameters.Obra_lproe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_lproe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_lproe, Parameters.UsrCad_lproe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_lproe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_lproe, Parameters.DataCad_lproe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        Public ReadOnly Property NumLista_lproe() As WhereParameter 
            Get
                If _NumLista_lproe_W Is Nothing Then
                    _NumLista_lproe_W = TearOff.NumLista_lproe
                End If
                Return _NumLista_lproe_W
            End Get
        End Property

        Public ReadOnly Property Empresa_lproe() As WhereParameter 
            Get
                If _Empresa_lproe_W Is Nothing Then
                    _Empresa_lproe_W = TearOff.Empresa_lproe
                End If
                Return _Empresa_lproe_W
            End Get
        End Property

        Public ReadOnly Property Obra_lproe() As WhereParameter 
            Get
                If _Obra_lproe_W Is Nothing Then
                    _Obra_lproe_W = TearOff.Obra_lproe
                End If
                Return _Obra_lproe_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_lproe() As WhereParameter 
            Get
                If _UsrCad_lproe_W Is Nothing Then
                    _UsrCad_lproe_W = TearOff.UsrCad_lproe
                End If
                Return _UsrCad_lproe_W
            End Get
        End Property

        Public ReadOnly Property DataCad_lproe() As WhereParameter 
            Get
                If _DataCad_lproe_W Is Nothing Then
                    _DataCad_lproe_W = TearOff.DataCad_lproe
                End If
                Return _DataCad_lproe_W
            End Get
        End Property

        Private _NumLista_lproe_W As WhereParameter = Nothing
        Private _Empresa_lproe_W As WhereParameter = Nothing
        Private _Obra_lproe_W As WhereParameter = Nothing
        Private _UsrCad_lproe_W As WhereParameter = Nothing
        Private _DataCad_lproe_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the five cached parameters and flushes the Query's where list together. Clearing
        ''' only one side would leave cached handles that are no longer in the query, or conditions
        ''' in the query with no cached handle.
        ''' </summary>
        Public Sub WhereClauseReset()

        _NumLista_lproe_W = Nothing
        _Empresa_lproe_W = Nothing
        _Obra_lproe_W = Nothing
        _UsrCad_lproe_W = Nothing
        _DataCad_lproe_W = Nothing
            Me._entity.Query.FlushWhereParameters

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created once per entity and reused, so its cached parameters persist across calls until
    ''' WhereClauseReset runs.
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
    ''' Uses the same caching scheme as WhereClause, but the parameters go to the Query's aggregate
    ''' list and carry no operand.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(false)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' As with the where tear-off, each read adds one more AggregateParameter to the query.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(false)> Public Class TearOffAggregateParameter


            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
    

            Public ReadOnly Property NumLista_lproe() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLista_lproe, Parameters.NumLista_lproe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_lproe() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_lproe, Parameters.Empresa_lproe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_lproe() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_lproe, Parameters.Obra_lproe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_lproe() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_lproe, Parameters.UsrCad_lproe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_lproe() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_lproe, Parameters.DataCad_lproe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        Public ReadOnly Property NumLista_lproe() As AggregateParameter 
            Get
                If _NumLista_lproe_W Is Nothing Then
                    _NumLista_lproe_W = TearOff.NumLista_lproe
                End If
                Return _NumLista_lproe_W
            End Get
        End Property

        Public ReadOnly Property Empresa_lproe() As AggregateParameter 
            Get
                If _Empresa_lproe_W Is Nothing Then
                    _Empresa_lproe_W = TearOff.Empresa_lproe
                End If
                Return _Empresa_lproe_W
            End Get
        End Property

        Public ReadOnly Property Obra_lproe() As AggregateParameter 
            Get
                If _Obra_lproe_W Is Nothing Then
                    _Obra_lproe_W = TearOff.Obra_lproe
                End If
                Return _Obra_lproe_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_lproe() As AggregateParameter 
            Get
                If _UsrCad_lproe_W Is Nothing Then
                    _UsrCad_lproe_W = TearOff.UsrCad_lproe
                End If
                Return _UsrCad_lproe_W
            End Get
        End Property

        Public ReadOnly Property DataCad_lproe() As AggregateParameter 
            Get
                If _DataCad_lproe_W Is Nothing Then
                    _DataCad_lproe_W = TearOff.DataCad_lproe
                End If
                Return _DataCad_lproe_W
            End Get
        End Property

        Private _NumLista_lproe_W As AggregateParameter = Nothing
        Private _Empresa_lproe_W As AggregateParameter = Nothing
        Private _Obra_lproe_W As AggregateParameter = Nothing
        Private _UsrCad_lproe_W As AggregateParameter = Nothing
        Private _DataCad_lproe_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Pairs clearing the cache with FlushAggregateParameters, in the same way WhereClauseReset
        ''' does for filters.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _NumLista_lproe_W = Nothing
        _Empresa_lproe_W = Nothing
        _Obra_lproe_W = Nothing
        _UsrCad_lproe_W = Nothing
        _DataCad_lproe_W = Nothing
            Me._entity.Query.FlushAggregateParameters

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

    ''' <summary>
    ''' Both the column list and the placeholder list are driven by the parameters CreateParameters
    ''' appended, so their order is also the binding order of the values.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
    
        Dim cmd As Command = New Command()
        Dim fieldsList As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim paramList As System.Text.StringBuilder = New System.Text.StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        
        For Each p As Parameter In cmd.Parameters
            fieldsList.Append("[")
            ' The column name is the parameter name without '@'; for example, "@Obra_lproe"
            ' becomes [Obra_lproe].
            fieldsList.Append(p.Name.Replace("@",""))
            fieldsList.Append("],")
            paramList.Append("?,")
        Next
        
        ' ToString(0, Length - 1) drops the trailing comma. With the five parameters the text is
        ' INSERT INTO [ListaPrecoReferenciaObrasExcluidas]
        ' ([NumLista_lproe],[Empresa_lproe],[Obra_lproe],[UsrCad_lproe],[DataCad_lproe]) VALUES
        ' (?,?,?,?,?). An empty list would make Length - 1 negative, but CreateParameters always
        ' adds five parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fieldsList.ToString(0, fieldsList.Length - 1), paramList.ToString(0, paramList.Length - 1))

        Return cmd
    
    End Function

    Protected Overrides Function GetUpdateCommand() As Command
        
        Dim cmd As Command = New Command()

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        
        ' All five columns, the key included, are handed to GetSQLUpdate, which builds the
        ' statement text from that collection.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    
    End Function
   
    Protected Overrides Function GetDeleteCommand() As Command
        Dim whereFields As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim cmd As Command = New Command()

        cmd.CommandType = CommandTypeEnum.adCmdText
        
        ' Only the three key parameters are appended, in the same order as GetPrimaryKeyFields and
        ' LoadByPrimaryKey.
        cmd.Parameters.Append(Parameters.Empresa_lproe)
        cmd.Parameters.Append(Parameters.NumLista_lproe)
        cmd.Parameters.Append(Parameters.Obra_lproe)
        
        ' The declaration text built from the command's parameters comes first and the DELETE is
        ' appended after it, the same layout LoadByPrimaryKey uses for its SELECT.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return cmd
    
    End Function     

    ''' <summary>
    ''' Appends one parameter per column in a fixed order that GetInsertCommand and GetUpdateCommand
    ''' both rely on; a column not appended here is left out of both statements.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        
        cmd.Parameters.Append(Parameters.NumLista_lproe)

        cmd.Parameters.Append(Parameters.Empresa_lproe)

        cmd.Parameters.Append(Parameters.Obra_lproe)

        cmd.Parameters.Append(Parameters.UsrCad_lproe)

        cmd.Parameters.Append(Parameters.DataCad_lproe)

    End Sub
    
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' VB sizes an array by its upper bound, so (2) gives three slots, one for each key column.
        Dim PrimaryKeyFields(2) As String
        
        PrimaryKeyFields(0) = "Empresa_lproe"
        PrimaryKeyFields(1) = "NumLista_lproe"
        PrimaryKeyFields(2) = "Obra_lproe"
        Return PrimaryKeyFields
    End Function
    
    ''' <summary>
    ''' Positions the cursor by counting from the start: Rewind, then one MoveNext per step, so
    ''' Index 2 takes two steps. Index 0 or any negative value stays at the start. An Index of
    ''' RowCount or more takes RowCount - 1 steps, the same as the last valid index. For
    ''' example, with RowCount 3 it takes two steps, as Index 2 does.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With no rows loaded, any Index of 0 or more lands in this branch; the loop bound
        ' RowCount - 2 is then -2, so only Rewind runs.
        If Index >= Me.RowCount Then
            Dim i As Integer
            MyBase.Rewind()
            i = 0
            do While i <= Me.RowCount -2
                MyBase.MoveNext
                i = i + 1
            Loop
            Exit Sub
        End If
        If Index <= 0 Then
            MyBase.Rewind()
            Exit Sub
        End If
        MyBase.Rewind()
        Dim k As Integer
        k = 0
        Do While k <= Index -1
            MyBase.MoveNext
            k = k + 1
        Loop
    End Sub

    ''' <summary>
    ''' Wraps one JoinParameter from the entity's joins. Each column property first looks for an
    ''' existing JoinCondition keyed by the column name and creates one only if none is found, so
    ''' repeated reads reuse the same condition, even through a new JoinClause on the same
    ''' JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(false)> Public Class JoinClause

        <System.Runtime.InteropServices.ComVisibleAttribute(false)> Public Class TearOffJoinParameter
            Private _clause as JoinParameter
            Public Sub New(ByVal clause as JoinParameter)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property NumLista_lproe() As JoinCondition
                Get
                    Dim mit As JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumLista_lproe) Then
                        mit = _clause.JoinConditions(ColumnNames.NumLista_lproe)
                    Else
                        ' The table name is given here as a literal rather than through
                        ' QuerySource, so renaming the table means changing it in all five join
                        ' properties.
                        mit = New JoinCondition(ColumnNames.NumLista_lproe, Parameters.NumLista_lproe, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferenciaObrasExcluidas")
                        _clause.AddJoinCondition(mit)
                    End If
                    
                    Return mit
                End Get
            End Property

            Public ReadOnly Property Empresa_lproe() As JoinCondition
                Get
                    Dim mit As JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_lproe) Then
                        mit = _clause.JoinConditions(ColumnNames.Empresa_lproe)
                    Else
                        mit = New JoinCondition(ColumnNames.Empresa_lproe, Parameters.Empresa_lproe, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferenciaObrasExcluidas")
                        _clause.AddJoinCondition(mit)
                    End If
                    
                    Return mit
                End Get
            End Property

            Public ReadOnly Property Obra_lproe() As JoinCondition
                Get
                    Dim mit As JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_lproe) Then
                        mit = _clause.JoinConditions(ColumnNames.Obra_lproe)
                    Else
                        mit = New JoinCondition(ColumnNames.Obra_lproe, Parameters.Obra_lproe, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferenciaObrasExcluidas")
                        _clause.AddJoinCondition(mit)
                    End If
                    
                    Return mit
                End Get
            End Property

            Public ReadOnly Property UsrCad_lproe() As JoinCondition
                Get
                    Dim mit As JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_lproe) Then
                        mit = _clause.JoinConditions(ColumnNames.UsrCad_lproe)
                    Else
                        mit = New JoinCondition(ColumnNames.UsrCad_lproe, Parameters.UsrCad_lproe, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferenciaObrasExcluidas")
                        _clause.AddJoinCondition(mit)
                    End If
                    
                    Return mit
                End Get
            End Property

            Public ReadOnly Property DataCad_lproe() As JoinCondition
                Get
                    Dim mit As JoinCondition
                    
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_lproe) Then
                        mit = _clause.JoinConditions(ColumnNames.DataCad_lproe)
                    Else
                        mit = New JoinCondition(ColumnNames.DataCad_lproe, Parameters.DataCad_lproe, "", WhereParameter.Operand.Equal, False, Nothing, "ListaPrecoReferenciaObrasExcluidas")
                        _clause.AddJoinCondition(mit)
                    End If
                    
                    Return mit
                End Get
            End Property

        End Class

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

        Public Sub AddResultColumn(ByVal ColumnName as String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        
        ''' <summary>
        ''' Empties the shared condition dictionary and the cached handles together, so the next
        ''' read of a column property creates a fresh condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear
            Me._NumLista_lproe_J = Nothing
            Me._Empresa_lproe_J = Nothing
            Me._Obra_lproe_J = Nothing
            Me._UsrCad_lproe_J = Nothing
            Me._DataCad_lproe_J = Nothing
        End Sub
        
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim fromField As String
            
            If FromJoinClause Is Nothing Then
                fromField = ColumnParameter.Name.Replace("@","")
            Else
                fromField = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
            End If
            
            If Me._joinparameter.JoinConditions.ContainsKey(fromField) Then
                AddJoinCondition = Me._joinparameter.JoinConditions(fromField)
            Else
                AddJoinCondition = New JoinCondition(fromField, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(AddJoinCondition)
            End If
            
        End Function

        Public ReadOnly Property NumLista_lproe() As JoinCondition
            Get
                If _NumLista_lproe_J Is Nothing Then
                    _NumLista_lproe_J = TearOff.NumLista_lproe
                End If
                Return _NumLista_lproe_J
            End Get
        End Property
            
        Public ReadOnly Property Empresa_lproe() As JoinCondition
            Get
                If _Empresa_lproe_J Is Nothing Then
                    _Empresa_lproe_J = TearOff.Empresa_lproe
                End If
                Return _Empresa_lproe_J
            End Get
        End Property
            
        Public ReadOnly Property Obra_lproe() As JoinCondition
            Get
                If _Obra_lproe_J Is Nothing Then
                    _Obra_lproe_J = TearOff.Obra_lproe
                End If
                Return _Obra_lproe_J
            End Get
        End Property
            
        Public ReadOnly Property UsrCad_lproe() As JoinCondition
            Get
                If _UsrCad_lproe_J Is Nothing Then
                    _UsrCad_lproe_J = TearOff.UsrCad_lproe
                End If
                Return _UsrCad_lproe_J
            End Get
        End Property
            
        Public ReadOnly Property DataCad_lproe() As JoinCondition
            Get
                If _DataCad_lproe_J Is Nothing Then
                    _DataCad_lproe_J = TearOff.DataCad_lproe
                End If
                Return _DataCad_lproe_J
            End Get
        End Property
            
        Private _joinparameter As JoinParameter = Nothing
        Private _tearOff As TearOffJoinParameter = Nothing
        
        Private _NumLista_lproe_J As JoinCondition = Nothing
        Private _Empresa_lproe_J As JoinCondition = Nothing
        Private _Obra_lproe_J As JoinCondition = Nothing
        Private _UsrCad_lproe_J As JoinCondition = Nothing
        Private _DataCad_lproe_J As JoinCondition = Nothing
    End Class

    <System.Runtime.InteropServices.ComVisibleAttribute(false)> Public Class JoinsProxy
        Inherits ListJoinsParameter
        ''' <summary>
        ''' Returns a new JoinClause on every lookup, so its cached fields do not outlive the call.
        ''' A missing alias yields Nothing, which a caller has to check before reading a column from
        ''' it.
        ''' </summary>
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
    ''' <summary>
    ''' Created on first access and registered with Query.SetJoins only once; later reads return the
    ''' same list, so joins added through it stay attached to the query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        
        Get
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            
            Return _joins
        End Get
        
    End Property

    Private Sub ValidaDados( ByVal objListaPrecoReferenciaObrasExcluidasInfo as ListaPrecoReferenciaObrasExcluidasInfo)
        Try
            ValidaDadosNotNull(objListaPrecoReferenciaObrasExcluidasInfo)

        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its stack intact; the Try
            ' blocks in this class add no handling of their own.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_lproe As Short, ByVal NumLista_lproe As Integer, ByVal Obra_lproe As String)
        Try

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Collects every failing column before throwing, so one exception names all of them; for
    ''' example, a missing Obra and DataCad give "Obra_lproe,DataCad_lproe," with its trailing
    ''' comma. The Short and Integer keys are value types and cannot be Nothing, so they are not
    ''' checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull( ByVal objListaPrecoReferenciaObrasExcluidasInfo as ListaPrecoReferenciaObrasExcluidasInfo)
        Dim stError as String = ""

        Try
            If (objListaPrecoReferenciaObrasExcluidasInfo.Obra_lproe Is Nothing) Then
                stError = stError + "Obra_lproe,"
            End If
            If (objListaPrecoReferenciaObrasExcluidasInfo.UsrCad_lproe Is Nothing) Then
                stError = stError + "UsrCad_lproe,"
            End If
            ' A VB Date that has only a time part falls on 1 January of year 1, so this compares
            ' against the default value an unset Date holds.
            If (objListaPrecoReferenciaObrasExcluidasInfo.DataCad_lproe = CDate("#12:00:00 AM#")) Then
                stError = stError + "DataCad_lproe,"
            End If
            
            If stError <> "" Then
                Throw New ExceptionValoresInvalidos ("", stError)
            End If        
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works as add-or-update on the loaded rows. If rows are loaded and FindByPrimaryKey lands on
    ''' a match, that row stays current and is overwritten; a new row is added only when nothing is
    ''' loaded or the key is not found (EOF).
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objListaPrecoReferenciaObrasExcluidasInfo As ListaPrecoReferenciaObrasExcluidasInfo)
        Try
            ValidaDados (objListaPrecoReferenciaObrasExcluidasInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objListaPrecoReferenciaObrasExcluidasInfo)
                If Me.DefaultView.EOF Then
                   MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            
            ' The copy runs in both cases, so all five columns of the current row, whether new or
            ' found, take the info's values.
            Me.NumLista_lproe = objListaPrecoReferenciaObrasExcluidasInfo.NumLista_lproe
            Me.Empresa_lproe = objListaPrecoReferenciaObrasExcluidasInfo.Empresa_lproe
            Me.Obra_lproe = objListaPrecoReferenciaObrasExcluidasInfo.Obra_lproe
            Me.UsrCad_lproe = objListaPrecoReferenciaObrasExcluidasInfo.UsrCad_lproe
            Me.DataCad_lproe = objListaPrecoReferenciaObrasExcluidasInfo.DataCad_lproe
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' ValidaDados throws before MyBase.Insert runs, so an info missing Obra, UsrCad or DataCad
    ''' never reaches the base insert.
    ''' </summary>
    Public Sub Insert(ByVal objListaPrecoReferenciaObrasExcluidasInfo As ListaPrecoReferenciaObrasExcluidasInfo)
        Try
            ValidaDados (objListaPrecoReferenciaObrasExcluidasInfo)
            MyBase.Insert(objListaPrecoReferenciaObrasExcluidasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same order as Insert: validation runs first, so an invalid info leaves the base
    ''' Alter uncalled.
    ''' </summary>
    Public Sub Alter(ByVal objListaPrecoReferenciaObrasExcluidasInfo As ListaPrecoReferenciaObrasExcluidasInfo)
        Try
            ValidaDados (objListaPrecoReferenciaObrasExcluidasInfo)
            MyBase.Alter(objListaPrecoReferenciaObrasExcluidasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal Empresa_lproe As Short, ByVal NumLista_lproe As Integer, ByVal Obra_lproe As String)
        Try
            ValidaDELETE (Empresa_lproe, NumLista_lproe, Obra_lproe)
            ' Only the three key fields are set, since the overload below uses nothing but the
            ' key; the other fields keep the values a new info holds.
            Dim objInfo As ListaPrecoReferenciaObrasExcluidasInfo = New ListaPrecoReferenciaObrasExcluidasInfo
            objInfo.Empresa_lproe = Empresa_lproe
            objInfo.NumLista_lproe = NumLista_lproe
            objInfo.Obra_lproe = Obra_lproe
            
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objListaPrecoReferenciaObrasExcluidasInfo as ListaPrecoReferenciaObrasExcluidasInfo)
        Dim obj As ListaPrecoReferenciaObrasExcluidas = New ListaPrecoReferenciaObrasExcluidas
        
        Try

            ValidaDELETE (objListaPrecoReferenciaObrasExcluidasInfo.Empresa_lproe, objListaPrecoReferenciaObrasExcluidasInfo.NumLista_lproe, objListaPrecoReferenciaObrasExcluidasInfo.Obra_lproe)

            ' The base removes the row from the table first; the block below then removes the same
            ' key from the rows already loaded, if there are any.
            MyBase.Delete(objListaPrecoReferenciaObrasExcluidasInfo)
        
            If MyBase.RowCount <> 0 Then
                ' Position and filter are saved because FindByPrimaryKey moves the cursor; they
                ' are restored afterwards whether or not a match was found.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim lookupInfo As New ListaPrecoReferenciaObrasExcluidasInfo
                
                lookupInfo.Empresa_lproe = objListaPrecoReferenciaObrasExcluidasInfo.Empresa_lproe
                lookupInfo.NumLista_lproe = objListaPrecoReferenciaObrasExcluidasInfo.NumLista_lproe
                lookupInfo.Obra_lproe = objListaPrecoReferenciaObrasExcluidasInfo.Obra_lproe
                MyBase.FindByPrimaryKey(lookupInfo)
    
                ' EOF means the key is not among the loaded rows, so nothing is removed locally.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    
    Public Function GetInfoData() As ListaPrecoReferenciaObrasExcluidasInfo
        Dim info As ListaPrecoReferenciaObrasExcluidasInfo = New ListaPrecoReferenciaObrasExcluidasInfo

        ' Copying is skipped when BOF or EOF is true, that is, when there is no current row.
        ' The returned object then keeps the values it was created with.
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
            
            ' The values are read through the typed getters, so they reflect the current row of
            ' DefaultView.
            info.NumLista_lproe = Me.NumLista_lproe
            info.Empresa_lproe = Me.Empresa_lproe
            info.Obra_lproe = Me.Obra_lproe
            info.UsrCad_lproe = Me.UsrCad_lproe
            info.DataCad_lproe = Me.DataCad_lproe
         End If    

         Return info
    End Function  
End Class
