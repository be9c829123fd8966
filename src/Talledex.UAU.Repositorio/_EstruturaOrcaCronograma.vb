' Maps the EstruturaOrcaCronograma table onto a SqlClientEntity. Typed and string properties read
' and write the eight columns of the current row, while nested classes build WHERE, aggregate and
' join conditions into the entity's Query. The constructor sets QuerySource, which gives every SQL
' builder here its table name. Parameters supplies the ADO parameter definitions used by
' LoadByPrimaryKey, the insert, update and delete command builders, and the where and join
' conditions; ColumnNames supplies the matching column strings. The extended methods validate an
' EstruturaOrcaCronogramaInfo before handing it to the base Insert, Alter or Delete, and Delete
' also removes the matching row from the loaded recordset.
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Seven of the eight columns form the primary key and Qtde_eoc is the only non-key column. That is
''' why key lookups and deletes carry seven parameters, while insert and update carry eight.
''' </summary>
Public MustInherit Class _EstruturaOrcaCronograma
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query. Each column property caches the
    ''' WhereParameter from its first access, so repeated reads of Where.Obra_eoc return one object
    ''' and add one condition. Going through TearOff directly adds a fresh condition on every
    ''' access, which is the way to put two conditions on the same column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first access and then kept. It holds only a back reference to this clause, so
        ''' one instance serves all eight columns.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The same pattern holds for all eight column properties: a Nothing cache means no
        ''' condition on this column yet, so the tear-off creates one and registers it with the
        ''' query. After WhereClauseReset the next read creates a new one.
        ''' </summary>
        Public ReadOnly Property Empresa_eoc() As WhereParameter
            Get
                If Empresa_eoc_W Is Nothing Then
                    Empresa_eoc_W = TearOff.Empresa_eoc
                End If
                Return Empresa_eoc_W
            End Get
        End Property

        Public ReadOnly Property Obra_eoc() As WhereParameter
            Get
                If Obra_eoc_W Is Nothing Then
                    Obra_eoc_W = TearOff.Obra_eoc
                End If
                Return Obra_eoc_W
            End Get
        End Property

        Public ReadOnly Property NumOrca_eoc() As WhereParameter
            Get
                If NumOrca_eoc_W Is Nothing Then
                    NumOrca_eoc_W = TearOff.NumOrca_eoc
                End If
                Return NumOrca_eoc_W
            End Get
        End Property

        Public ReadOnly Property Serv_eoc() As WhereParameter
            Get
                If Serv_eoc_W Is Nothing Then
                    Serv_eoc_W = TearOff.Serv_eoc
                End If
                Return Serv_eoc_W
            End Get
        End Property

        Public ReadOnly Property Item_eoc() As WhereParameter
            Get
                If Item_eoc_W Is Nothing Then
                    Item_eoc_W = TearOff.Item_eoc
                End If
                Return Item_eoc_W
            End Get
        End Property

        Public ReadOnly Property Periodo_eoc() As WhereParameter
            Get
                If Periodo_eoc_W Is Nothing Then
                    Periodo_eoc_W = TearOff.Periodo_eoc
                End If
                Return Periodo_eoc_W
            End Get
        End Property

        Public ReadOnly Property Sequencia_eoc() As WhereParameter
            Get
                If Sequencia_eoc_W Is Nothing Then
                    Sequencia_eoc_W = TearOff.Sequencia_eoc
                End If
                Return Sequencia_eoc_W
            End Get
        End Property

        Public ReadOnly Property Qtde_eoc() As WhereParameter
            Get
                If Qtde_eoc_W Is Nothing Then
                    Qtde_eoc_W = TearOff.Qtde_eoc
                End If
                Return Qtde_eoc_W
            End Get
        End Property

        ''' <summary>
        ''' Both halves are needed. Clearing only the cached fields would leave the old conditions
        ''' inside Query. Flushing only Query would leave the properties returning parameters that
        ''' Query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            Empresa_eoc_W = Nothing
            Obra_eoc_W = Nothing
            NumOrca_eoc_W = Nothing
            Serv_eoc_W = Nothing
            Item_eoc_W = Nothing
            Periodo_eoc_W = Nothing
            Sequencia_eoc_W = Nothing
            Qtde_eoc_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One cache slot per column, filled on first property access and emptied only by
        ''' WhereClauseReset.
        ''' </summary>
        Private Empresa_eoc_W As WhereParameter = Nothing
        Private Obra_eoc_W As WhereParameter = Nothing
        Private NumOrca_eoc_W As WhereParameter = Nothing
        Private Serv_eoc_W As WhereParameter = Nothing
        Private Item_eoc_W As WhereParameter = Nothing
        Private Periodo_eoc_W As WhereParameter = Nothing
        Private Sequencia_eoc_W As WhereParameter = Nothing
        Private Qtde_eoc_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query and QuerySource receive every condition built by this clause.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Does the actual construction. Every property get builds a new WhereParameter from the
        ''' column name, the matching ADO parameter from Parameters and the Equal operand, then
        ''' appends it to the query together with QuerySource. Reading a property here therefore
        ''' always has a side effect, even when the result is discarded.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_eoc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_eoc, Parameters.Empresa_eoc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_eoc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_eoc, Parameters.Obra_eoc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumOrca_eoc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumOrca_eoc, Parameters.NumOrca_eoc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_eoc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_eoc, Parameters.Serv_eoc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_eoc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_eoc, Parameters.Item_eoc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Periodo_eoc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Periodo_eoc, Parameters.Periodo_eoc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Sequencia_eoc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Sequencia_eoc, Parameters.Sequencia_eoc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_eoc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_eoc, Parameters.Qtde_eoc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class
    End Class
#End Region    

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same design as WhereClause, applied to aggregate result columns. Cached properties add one
    ''' AggregateParameter per column until AggregateClauseReset, and TearOff adds a new one on each
    ''' access.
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

        Public ReadOnly Property Empresa_eoc() As AggregateParameter
            Get
                If Empresa_eoc_W Is Nothing Then
                    Empresa_eoc_W = TearOff.Empresa_eoc
                End If
                Return Empresa_eoc_W
            End Get
        End Property

        Public ReadOnly Property Obra_eoc() As AggregateParameter
            Get
                If Obra_eoc_W Is Nothing Then
                    Obra_eoc_W = TearOff.Obra_eoc
                End If
                Return Obra_eoc_W
            End Get
        End Property

        Public ReadOnly Property NumOrca_eoc() As AggregateParameter
            Get
                If NumOrca_eoc_W Is Nothing Then
                    NumOrca_eoc_W = TearOff.NumOrca_eoc
                End If
                Return NumOrca_eoc_W
            End Get
        End Property

        Public ReadOnly Property Serv_eoc() As AggregateParameter
            Get
                If Serv_eoc_W Is Nothing Then
                    Serv_eoc_W = TearOff.Serv_eoc
                End If
                Return Serv_eoc_W
            End Get
        End Property

        Public ReadOnly Property Item_eoc() As AggregateParameter
            Get
                If Item_eoc_W Is Nothing Then
                    Item_eoc_W = TearOff.Item_eoc
                End If
                Return Item_eoc_W
            End Get
        End Property

        Public ReadOnly Property Periodo_eoc() As AggregateParameter
            Get
                If Periodo_eoc_W Is Nothing Then
                    Periodo_eoc_W = TearOff.Periodo_eoc
                End If
                Return Periodo_eoc_W
            End Get
        End Property

        Public ReadOnly Property Sequencia_eoc() As AggregateParameter
            Get
                If Sequencia_eoc_W Is Nothing Then
                    Sequencia_eoc_W = TearOff.Sequencia_eoc
                End If
                Return Sequencia_eoc_W
            End Get
        End Property

        Public ReadOnly Property Qtde_eoc() As AggregateParameter
            Get
                If Qtde_eoc_W Is Nothing Then
                    Qtde_eoc_W = TearOff.Qtde_eoc
                End If
                Return Qtde_eoc_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes the query's aggregate list together, for the
        ''' same reason as WhereClauseReset: otherwise the caches and Query would disagree.
        ''' </summary>
        Public Sub AggregateClauseReset()

        	Empresa_eoc_W = Nothing
        	Obra_eoc_W = Nothing
        	NumOrca_eoc_W = Nothing
        	Serv_eoc_W = Nothing
        	Item_eoc_W = Nothing
        	Periodo_eoc_W = Nothing
        	Sequencia_eoc_W = Nothing
        	Qtde_eoc_W = Nothing
                Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private Empresa_eoc_W As AggregateParameter = Nothing
        Private Obra_eoc_W As AggregateParameter = Nothing
        Private NumOrca_eoc_W As AggregateParameter = Nothing
        Private Serv_eoc_W As AggregateParameter = Nothing
        Private Item_eoc_W As AggregateParameter = Nothing
        Private Periodo_eoc_W As AggregateParameter = Nothing
        Private Sequencia_eoc_W As AggregateParameter = Nothing
        Private Qtde_eoc_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Unlike the where tear-off, AddAggregateParameter receives no table name. It gets only
        ''' the parameter built from the column name and its ADO definition.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
             Me._clause = clause
            End Sub
        
Public ReadOnly Property Empresa_eoc() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_eoc, Parameters.Empresa_eoc)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property Obra_eoc() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_eoc, Parameters.Obra_eoc)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property NumOrca_eoc() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumOrca_eoc, Parameters.NumOrca_eoc)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property Serv_eoc() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_eoc, Parameters.Serv_eoc)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property Item_eoc() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_eoc, Parameters.Item_eoc)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property Periodo_eoc() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Periodo_eoc, Parameters.Periodo_eoc)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property Sequencia_eoc() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Sequencia_eoc, Parameters.Sequencia_eoc)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property

Public ReadOnly Property Qtde_eoc() As AggregateParameter
Get
	Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_eoc, Parameters.Qtde_eoc)
	Me._clause._entity.Query.AddAggregateParameter(where)
	Return where
End Get
End Property


            Private _clause as AggregateClause
        End Class
    End Class
#End Region    

    ''' <summary>
    ''' One Field slot per column. The typed properties hand these to GetField together with the
    ''' column name.
    ''' </summary>
    Private fields as MyFields = new MyFields()

    ''' <summary>
    ''' LoadAll, LoadByPrimaryKey, the insert, update and delete commands and the where conditions
    ''' all read QuerySource. It must therefore be set before any of them run.
    ''' </summary>
    public Sub New() 
        Me.QuerySource = "EstruturaOrcaCronograma"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. The overload that takes an EstruturaOrcaCronogramaInfo, further
    ''' down, is the one that validates and fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
    
    ''' <summary>
    ''' Passes Nothing as parameters because the statement has no placeholders. It loads every row
    ''' of the table, with no WHERE clause.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing
    
        Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    
    End Function

    ''' <summary>
    ''' The signature lists the keys alphabetically, matching GetPrimaryKeyFields, while the
    ''' dictionary is filled in table order. Qtde_eoc is not a key column, so it takes no part in
    ''' the lookup.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_eoc As Int16, ByVal Item_eoc As String, ByVal NumOrca_eoc As Int32, ByVal Obra_eoc As String, ByVal Periodo_eoc As DateTime, ByVal Sequencia_eoc As String, ByVal Serv_eoc As String) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim strWhereClause As String = ""
			
        parameters.Add(_EstruturaOrcaCronograma.Parameters.Empresa_eoc, Empresa_eoc)
        parameters.Add(_EstruturaOrcaCronograma.Parameters.Obra_eoc, Obra_eoc)
        parameters.Add(_EstruturaOrcaCronograma.Parameters.NumOrca_eoc, NumOrca_eoc)
        parameters.Add(_EstruturaOrcaCronograma.Parameters.Serv_eoc, Serv_eoc)
        parameters.Add(_EstruturaOrcaCronograma.Parameters.Item_eoc, Item_eoc)
        parameters.Add(_EstruturaOrcaCronograma.Parameters.Periodo_eoc, Periodo_eoc)
        parameters.Add(_EstruturaOrcaCronograma.Parameters.Sequencia_eoc, Sequencia_eoc)
        Dim sqlDecPar As String
        ' The SQL text starts with a parameter declaration block generated from the seven-entry
        ' dictionary, and the SELECT follows it.
        sqlDecPar = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' strWhereClause is still empty at this point, so this text ends at WHERE. The key
        ' condition comes from GetWherePrimaryKey on the next statement and is appended in the
        ' LoadFromSql call. If the assignment were moved above this line, the condition would
        ' appear twice.
        sqlDecPar +=  "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhereClause
            
        strWhereClause = Me.GetWherePrimaryKey

        Return Me.LoadFromSql(sqlDecPar + strWhereClause, parameters, CommandTypeEnum.adCmdText)

    End Function

Private rn As EstruturaOrcaCronogramaColumnNames

''' <summary>
''' Gives COM clients, which cannot see the ComVisible(False) ColumnNames constants, a single lazily
''' created EstruturaOrcaCronogramaColumnNames instance.
''' </summary>
Public Function ColumnNamesCOM() As EstruturaOrcaCronogramaColumnNames
If rn is Nothing Then
  rn = New EstruturaOrcaCronogramaColumnNames
End If
Return rn
End Function

    ''' <summary>
    ''' Each typed property reads or writes the current row through the base helper for its type.
    ''' Int16, Int32, String, DateTime and Double line up with the SmallInt, Int, VarChar, DateTime
    ''' and adDouble definitions in Parameters.
    ''' </summary>
    Public Overridable Property Empresa_eoc As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_eoc, ColumnNames.Empresa_eoc))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_eoc, ColumnNames.Empresa_eoc), Value)
        End Set
    End Property

    Public Overridable Property Obra_eoc As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_eoc, ColumnNames.Obra_eoc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_eoc, ColumnNames.Obra_eoc), Value)
        End Set
    End Property

    Public Overridable Property NumOrca_eoc As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumOrca_eoc, ColumnNames.NumOrca_eoc))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumOrca_eoc, ColumnNames.NumOrca_eoc), Value)
        End Set
    End Property

    Public Overridable Property Serv_eoc As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Serv_eoc, ColumnNames.Serv_eoc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Serv_eoc, ColumnNames.Serv_eoc), Value)
        End Set
    End Property

    Public Overridable Property Item_eoc As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Item_eoc, ColumnNames.Item_eoc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Item_eoc, ColumnNames.Item_eoc), Value)
        End Set
    End Property

    Public Overridable Property Periodo_eoc As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.Periodo_eoc, ColumnNames.Periodo_eoc))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.Periodo_eoc, ColumnNames.Periodo_eoc), Value)
        End Set
    End Property

    Public Overridable Property Sequencia_eoc As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Sequencia_eoc, ColumnNames.Sequencia_eoc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Sequencia_eoc, ColumnNames.Sequencia_eoc), Value)
        End Set
    End Property

    Public Overridable Property Qtde_eoc As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Qtde_eoc, ColumnNames.Qtde_eoc))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Qtde_eoc, ColumnNames.Qtde_eoc), Value)
        End Set
    End Property


    ''' <summary>
    ''' In the string variants, a null column reads as String.Empty and String.Empty writes a
    ''' database null. Any other text goes through the base conversion helper and then the typed
    ''' setter. So these properties can never store an empty string, and the getter cannot tell an
    ''' empty string stored by other means from null.
    ''' </summary>
    Public Overridable Property s_Empresa_eoc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_eoc) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_eoc, ColumnNames.Empresa_eoc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_eoc)
            Else
                ' Assigning through Me.Empresa_eoc instead of the base setter keeps any override
                ' of the Overridable typed property in effect. The same applies to every s_ setter
                ' below.
                Me.Empresa_eoc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_eoc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_eoc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_eoc, ColumnNames.Obra_eoc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obra_eoc)
            Else
                Me.Obra_eoc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumOrca_eoc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumOrca_eoc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumOrca_eoc, ColumnNames.NumOrca_eoc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumOrca_eoc)
            Else
                Me.NumOrca_eoc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Serv_eoc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Serv_eoc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Serv_eoc, ColumnNames.Serv_eoc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Serv_eoc)
            Else
                Me.Serv_eoc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Item_eoc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Item_eoc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Item_eoc, ColumnNames.Item_eoc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Item_eoc)
            Else
                Me.Item_eoc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Periodo_eoc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Periodo_eoc) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.Periodo_eoc, ColumnNames.Periodo_eoc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Periodo_eoc)
            Else
                Me.Periodo_eoc = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Sequencia_eoc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Sequencia_eoc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Sequencia_eoc, ColumnNames.Sequencia_eoc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Sequencia_eoc)
            Else
                Me.Sequencia_eoc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Qtde_eoc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Qtde_eoc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Qtde_eoc, ColumnNames.Qtde_eoc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Qtde_eoc)
            Else
                Me.Qtde_eoc = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Esta classe deve ser usada para tipar os parametros do comando.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class Parameters
    
''' <summary>
''' Nothing is cached: each get calls CriaADODBAParameter again with the parameter name, type and
''' size.
''' </summary>
Public Shared ReadOnly Property Empresa_eoc As UAUADODB.Parameter
Get
	Return UAUADODBUtil.CriaADODBAParameter("@Empresa_eoc", System.Data.SqlDbType.SmallInt, 0)
End Get
End Property


''' <summary>
''' The sizes 5, 10, 50 and 20 on the VarChar parameters set the text lengths for Obra_eoc,
''' Serv_eoc, Item_eoc and Sequencia_eoc. The fixed-size types pass 0.
''' </summary>
Public Shared ReadOnly Property Obra_eoc As UAUADODB.Parameter
Get
	return UAUADODBUtil.CriaADODBAParameter("@Obra_eoc", System.Data.SqlDbType.VarChar, 5)
End Get
End Property


Public Shared ReadOnly Property NumOrca_eoc As UAUADODB.Parameter
Get
	return UAUADODBUtil.CriaADODBAParameter("@NumOrca_eoc", System.Data.SqlDbType.Int, 0)
End Get
End Property


Public Shared ReadOnly Property Serv_eoc As UAUADODB.Parameter
Get
	return UAUADODBUtil.CriaADODBAParameter("@Serv_eoc", System.Data.SqlDbType.VarChar, 10)
End Get
End Property


Public Shared ReadOnly Property Item_eoc As UAUADODB.Parameter
Get
	return UAUADODBUtil.CriaADODBAParameter("@Item_eoc", System.Data.SqlDbType.VarChar, 50)
End Get
End Property


Public Shared ReadOnly Property Periodo_eoc As UAUADODB.Parameter
Get
	return UAUADODBUtil.CriaADODBAParameter("@Periodo_eoc", System.Data.SqlDbType.DateTime, 0)
End Get
End Property


Public Shared ReadOnly Property Sequencia_eoc As UAUADODB.Parameter
Get
	return UAUADODBUtil.CriaADODBAParameter("@Sequencia_eoc", System.Data.SqlDbType.VarChar, 20)
End Get
End Property


Public Shared ReadOnly Property Qtde_eoc As UAUADODB.Parameter
Get
	' Qtde_eoc is defined with the ADO DataTypeEnum.adDouble rather than a SqlDbType. It is a
	' four-argument call that passes 18 and 6 in addition to the size slot used by the others.
	return UAUADODBUtil.CriaADODBAParameter("@Qtde_eoc", DataTypeEnum.adDouble, 18, 6)
End Get
End Property


    End Class


''' <summary>
''' Esta classe deve ser usada para obter o nome das colunas da entidade
''' </summary>
<ComClass()>
Public Class EstruturaOrcaCronogramaColumnNames

' public constructor
Public Sub New()
End Sub

''' <summary>
''' Each property returns the same text as the matching ColumnNames constant. Both must be kept in
''' step when a column is renamed.
''' </summary>
Public ReadOnly Property Empresa_eoc() As String
 Get
	 Return "Empresa_eoc"
 End Get
End Property

Public ReadOnly Property Obra_eoc() As String
 Get
	 Return "Obra_eoc"
 End Get
End Property

Public ReadOnly Property NumOrca_eoc() As String
 Get
	 Return "NumOrca_eoc"
 End Get
End Property

Public ReadOnly Property Serv_eoc() As String
 Get
	 Return "Serv_eoc"
 End Get
End Property

Public ReadOnly Property Item_eoc() As String
 Get
	 Return "Item_eoc"
 End Get
End Property

Public ReadOnly Property Periodo_eoc() As String
 Get
	 Return "Periodo_eoc"
 End Get
End Property

Public ReadOnly Property Sequencia_eoc() As String
 Get
	 Return "Sequencia_eoc"
 End Get
End Property

Public ReadOnly Property Qtde_eoc() As String
 Get
	 Return "Qtde_eoc"
 End Get
End Property

End Class
''' <summary>
''' Esta classe deve ser usada para obter o nome das colunas da entidade.
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)>
Public Class ColumnNames
    
''' <summary>
''' These constants serve as keys in the WhereParameter, AggregateParameter, JoinCondition and
''' GetField calls, and as the entries of GetPrimaryKeyFields.
''' </summary>
Public Const Empresa_eoc As String = "Empresa_eoc"
Public Const Obra_eoc As String = "Obra_eoc"
Public Const NumOrca_eoc As String = "NumOrca_eoc"
Public Const Serv_eoc As String = "Serv_eoc"
Public Const Item_eoc As String = "Item_eoc"
Public Const Periodo_eoc As String = "Periodo_eoc"
Public Const Sequencia_eoc As String = "Sequencia_eoc"
Public Const Qtde_eoc As String = "Qtde_eoc"
End Class

    ''' <summary>
    ''' Private holder for the per-column Field objects. Only the typed and string properties read
    ''' it.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_eoc As Field
        Public Property Obra_eoc As Field
        Public Property NumOrca_eoc As Field
        Public Property Serv_eoc As Field
        Public Property Item_eoc As Field
        Public Property Periodo_eoc As Field
        Public Property Sequencia_eoc As Field
        Public Property Qtde_eoc As Field
    End Class

    ''' <summary>
    ''' Essa classe deve ser usada para criar as clausulas join.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public class JoinClause
        ''' <summary>
        ''' Wraps one JoinParameter from the Joins list. Both the cached column properties and the
        ''' tear-off look up existing conditions before creating one, so a column's condition is
        ''' added to a join once.
        ''' </summary>
        Public Sub New(JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub
        
        ''' <summary>
        ''' The tear-off is built on the JoinParameter, not on this wrapper. Tear-offs from two
        ''' JoinClause wrappers of the same join therefore work on the same stored conditions.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are delegated to the joined-table list of the JoinParameter, and
        ''' ClearResultColumn empties that list.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's conditions and the cached properties together. Without the
        ''' second part, a cached property would keep returning a condition that JoinConditions no
        ''' longer holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_eoc_J = Nothing
            _Obra_eoc_J = Nothing
            _NumOrca_eoc_J = Nothing
            _Serv_eoc_J = Nothing
            _Item_eoc_J = Nothing
            _Periodo_eoc_J = Nothing
            _Sequencia_eoc_J = Nothing
            _Qtde_eoc_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, _
Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim jc As JoinCondition
            Dim column As String

            if fromJoinClause Is Nothing Then
                column = ColumnParameter.Name.Replace("@", "")
            Else
                column = "[" & fromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            if _joinparameter.JoinConditions.ContainsKey(column) Then
                jc = _joinparameter.JoinConditions.Item(column)
            Else    
                ' This call passes Nothing as the last argument, whereas the tear-off properties
                ' pass the table name EstruturaOrcaCronograma there.
                jc = New JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End if

            Return jc
        End Function
        
                
''' <summary>
''' As in WhereClause, the first access caches the condition, so later reads skip even the
''' dictionary lookup.
''' </summary>
Public ReadOnly Property Empresa_eoc() As JoinCondition
Get
	if _Empresa_eoc_J is nothing then
	   _Empresa_eoc_J = TearOff.Empresa_eoc
	end if
	Return _Empresa_eoc_J
End Get
End Property

Public ReadOnly Property Obra_eoc() As JoinCondition
Get
	if _Obra_eoc_J is nothing then
	   _Obra_eoc_J = TearOff.Obra_eoc
	end if
	Return _Obra_eoc_J
End Get
End Property

Public ReadOnly Property NumOrca_eoc() As JoinCondition
Get
	if _NumOrca_eoc_J is nothing then
	   _NumOrca_eoc_J = TearOff.NumOrca_eoc
	end if
	Return _NumOrca_eoc_J
End Get
End Property

Public ReadOnly Property Serv_eoc() As JoinCondition
Get
	if _Serv_eoc_J is nothing then
	   _Serv_eoc_J = TearOff.Serv_eoc
	end if
	Return _Serv_eoc_J
End Get
End Property

Public ReadOnly Property Item_eoc() As JoinCondition
Get
	if _Item_eoc_J is nothing then
	   _Item_eoc_J = TearOff.Item_eoc
	end if
	Return _Item_eoc_J
End Get
End Property

Public ReadOnly Property Periodo_eoc() As JoinCondition
Get
	if _Periodo_eoc_J is nothing then
	   _Periodo_eoc_J = TearOff.Periodo_eoc
	end if
	Return _Periodo_eoc_J
End Get
End Property

Public ReadOnly Property Sequencia_eoc() As JoinCondition
Get
	if _Sequencia_eoc_J is nothing then
	   _Sequencia_eoc_J = TearOff.Sequencia_eoc
	end if
	Return _Sequencia_eoc_J
End Get
End Property

Public ReadOnly Property Qtde_eoc() As JoinCondition
Get
	if _Qtde_eoc_J is nothing then
	   _Qtde_eoc_J = TearOff.Qtde_eoc
	end if
	Return _Qtde_eoc_J
End Get
End Property

Private _Empresa_eoc_J As JoinCondition = Nothing
Private _Obra_eoc_J As JoinCondition = Nothing
Private _NumOrca_eoc_J As JoinCondition = Nothing
Private _Serv_eoc_J As JoinCondition = Nothing
Private _Item_eoc_J As JoinCondition = Nothing
Private _Periodo_eoc_J As JoinCondition = Nothing
Private _Sequencia_eoc_J As JoinCondition = Nothing
Private _Qtde_eoc_J As JoinCondition = Nothing
          
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
         
        ''' <summary>
        ''' Each property returns the existing condition for its column name if JoinConditions
        ''' already has one. Otherwise it creates an Equal condition carrying the table name
        ''' EstruturaOrcaCronograma and adds it, so repeated gets do not duplicate a condition.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter
        
            Public Sub New(clause As JoinParameter)
                _clause = clause
            End Sub
        	
Public ReadOnly Property Empresa_eoc() As JoinCondition
Get
	Dim jc As JoinCondition
	if _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_eoc) then
	   jc = _clause.JoinConditions.Item(ColumnNames.Empresa_eoc)
	   return jc
	end if
	jc = New JoinCondition(ColumnNames.Empresa_eoc, Parameters.Empresa_eoc, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaCronograma")
	_clause.AddJoinCondition(jc)
	Return jc
End Get
End Property

Public ReadOnly Property Obra_eoc() As JoinCondition
Get
	Dim jc As JoinCondition
	if _clause.JoinConditions.ContainsKey(ColumnNames.Obra_eoc) then
	   jc = _clause.JoinConditions.Item(ColumnNames.Obra_eoc)
	   return jc
	end if
	jc = New JoinCondition(ColumnNames.Obra_eoc, Parameters.Obra_eoc, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaCronograma")
	_clause.AddJoinCondition(jc)
	Return jc
End Get
End Property

Public ReadOnly Property NumOrca_eoc() As JoinCondition
Get
	Dim jc As JoinCondition
	if _clause.JoinConditions.ContainsKey(ColumnNames.NumOrca_eoc) then
	   jc = _clause.JoinConditions.Item(ColumnNames.NumOrca_eoc)
	   return jc
	end if
	jc = New JoinCondition(ColumnNames.NumOrca_eoc, Parameters.NumOrca_eoc, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaCronograma")
	_clause.AddJoinCondition(jc)
	Return jc
End Get
End Property

Public ReadOnly Property Serv_eoc() As JoinCondition
Get
	Dim jc As JoinCondition
	if _clause.JoinConditions.ContainsKey(ColumnNames.Serv_eoc) then
	   jc = _clause.JoinConditions.Item(ColumnNames.Serv_eoc)
	   return jc
	end if
	jc = New JoinCondition(ColumnNames.Serv_eoc, Parameters.Serv_eoc, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaCronograma")
	_clause.AddJoinCondition(jc)
	Return jc
End Get
End Property

Public ReadOnly Property Item_eoc() As JoinCondition
Get
	Dim jc As JoinCondition
	if _clause.JoinConditions.ContainsKey(ColumnNames.Item_eoc) then
	   jc = _clause.JoinConditions.Item(ColumnNames.Item_eoc)
	   return jc
	end if
	jc = New JoinCondition(ColumnNames.Item_eoc, Parameters.Item_eoc, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaCronograma")
	_clause.AddJoinCondition(jc)
	Return jc
End Get
End Property

Public ReadOnly Property Periodo_eoc() As JoinCondition
Get
	Dim jc As JoinCondition
	if _clause.JoinConditions.ContainsKey(ColumnNames.Periodo_eoc) then
	   jc = _clause.JoinConditions.Item(ColumnNames.Periodo_eoc)
	   return jc
	end if
	jc = New JoinCondition(ColumnNames.Periodo_eoc, Parameters.Periodo_eoc, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaCronograma")
	_clause.AddJoinCondition(jc)
	Return jc
End Get
End Property

Public ReadOnly Property Sequencia_eoc() As JoinCondition
Get
	Dim jc As JoinCondition
	if _clause.JoinConditions.ContainsKey(ColumnNames.Sequencia_eoc) then
	   jc = _clause.JoinConditions.Item(ColumnNames.Sequencia_eoc)
	   return jc
	end if
	jc = New JoinCondition(ColumnNames.Sequencia_eoc, Parameters.Sequencia_eoc, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaCronograma")
	_clause.AddJoinCondition(jc)
	Return jc
End Get
End Property

Public ReadOnly Property Qtde_eoc() As JoinCondition
Get
	Dim jc As JoinCondition
	if _clause.JoinConditions.ContainsKey(ColumnNames.Qtde_eoc) then
	   jc = _clause.JoinConditions.Item(ColumnNames.Qtde_eoc)
	   return jc
	end if
	jc = New JoinCondition(ColumnNames.Qtde_eoc, Parameters.Qtde_eoc, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaCronograma")
	_clause.AddJoinCondition(jc)
	Return jc
End Get
End Property


            Private _clause as JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Esta classe deve ser usada para criar as joins.
    ''' </summary>        
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        inherits ListJoinsParameter
        ''' <summary>
        ''' Returns a new JoinClause on each lookup, so the cached properties of one returned
        ''' wrapper are not seen by the next. The conditions themselves persist because they live in
        ''' the underlying JoinParameter. An alias that is not in the list yields Nothing rather
        ''' than an error.
        ''' </summary>
        Default Public Overloads ReadOnly Property [Item](ByVal JoinedAlias As String) As JoinClause
            Get
                if me.Contains(JoinedAlias) then
                    return new JoinClause(MyBase.Item(JoinedAlias))
                end if
                return nothing
            End Get
        End Property
    End Class
    
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Esta propriedade deve ser usada para definir as condições de busca da entidade. (Ex: Entidade.Where.COLUNA.Operacao ou Entidade.Where.IsNotNull, etc)
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get 
            ' Created once per entity and reused. Conditions added across several statements
            ' therefore accumulate in the same WhereClause until WhereClauseReset.
            if me._whereClause Is Nothing Then
                me._whereClause = new WhereClause(Me)
            End If
            
            Return Me._whereClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Esta propriedade deve ser usada para definir os parâmetros de resultado da ação de agregação dos dados. (Ex: Min(COLUNA), Max(COLUNA), etc)
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get 
            ' Created once and reused, so aggregate parameters added in separate statements
            ' accumulate until AggregateClauseReset.
            if _aggregateClause Is Nothing Then
                _aggregateClause = new AggregateClause(Me)
            End If
            
            Return _aggregateClause
        End Get
    
    End Property

    ''' <summary>
    ''' Builds a positional INSERT from the eight parameters that CreateParameters appends. Each
    ''' name loses its @ and becomes a bracketed column, and each column gets one ? placeholder, so
    ''' the two lists stay aligned by position. ToString(0, Length - 1) drops the trailing comma,
    ''' and with eight parameters the values part is ?,?,?,?,?,?,?,?.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command
        Dim strInsert As New StringBuilder
        Dim strValues As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

For Each MyParameter As Parameter in cmd.Parameters
strInsert.Append("[")
strInsert.Append(MyParameter.Name.Replace("@", ""))
strInsert.Append("],")
strValues.Append("?,")
Next

    	' The trimming relies on at least one parameter having been appended. With none, Length -
    	' 1 would be -1 and ToString would throw.
    	cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, strInsert.ToString(0, strInsert.Length - 1), strValues.ToString(0, strValues.Length - 1))
        	         
        Return cmd
    End Function

    ''' <summary>
    ''' The base GetSQLUpdate turns the same eight parameters into the statement text. Update and
    ''' insert therefore share the parameter set and order from CreateParameters.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the seven key parameters are appended, because Qtde_eoc plays no part in identifying
    ''' the row.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command            
        Dim strWhere As New StringBuilder
        
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
	
        cmd.Parameters.Append(_EstruturaOrcaCronograma.Parameters.Empresa_eoc)
        cmd.Parameters.Append(_EstruturaOrcaCronograma.Parameters.Obra_eoc)
        cmd.Parameters.Append(_EstruturaOrcaCronograma.Parameters.NumOrca_eoc)
        cmd.Parameters.Append(_EstruturaOrcaCronograma.Parameters.Serv_eoc)
        cmd.Parameters.Append(_EstruturaOrcaCronograma.Parameters.Item_eoc)
        cmd.Parameters.Append(_EstruturaOrcaCronograma.Parameters.Periodo_eoc)
        cmd.Parameters.Append(_EstruturaOrcaCronograma.Parameters.Sequencia_eoc)
        	
        ' Called here with the Command, whereas LoadByPrimaryKey passes a ListDictionary. The
        ' DELETE with the key condition from GetWherePrimaryKey is then appended after the
        ' declaration block.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey

        return cmd
    End Function

    ''' <summary>
    ''' The order is fixed, from Empresa_eoc to Qtde_eoc. GetInsertCommand derives its column list
    ''' from this order, so adding or moving a parameter here changes the INSERT directly.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        ' SQL para passagem de parametros
        cmd.Parameters.Append(_EstruturaOrcaCronograma.Parameters.Empresa_eoc)
        cmd.Parameters.Append(_EstruturaOrcaCronograma.Parameters.Obra_eoc)
        cmd.Parameters.Append(_EstruturaOrcaCronograma.Parameters.NumOrca_eoc)
        cmd.Parameters.Append(_EstruturaOrcaCronograma.Parameters.Serv_eoc)
        cmd.Parameters.Append(_EstruturaOrcaCronograma.Parameters.Item_eoc)
        cmd.Parameters.Append(_EstruturaOrcaCronograma.Parameters.Periodo_eoc)
        cmd.Parameters.Append(_EstruturaOrcaCronograma.Parameters.Sequencia_eoc)
        cmd.Parameters.Append(_EstruturaOrcaCronograma.Parameters.Qtde_eoc)
    End Sub
    
	''' <summary>
	''' Lists the seven key columns alphabetically, matching the parameter order of LoadByPrimaryKey
	''' and Delete but not the order in CreateParameters. Qtde_eoc is excluded.
	''' </summary>
	Protected Overrides function GetPrimaryKeyFields As String()
        return new String() {
            ColumnNames.Empresa_eoc, 
            ColumnNames.Item_eoc, 
            ColumnNames.NumOrca_eoc, 
            ColumnNames.Obra_eoc, 
            ColumnNames.Periodo_eoc, 
            ColumnNames.Sequencia_eoc, 
            ColumnNames.Serv_eoc
        }
	End Function
                
    Public Sub Item(ByVal Index As Integer)

        ' With an Index at or beyond RowCount, the cursor is moved RowCount - 1 times from the
        ' first row, which leaves it on the last row. With RowCount 5 and Index 7, there are
        ' four MoveNext calls.
        If Index >= me.RowCount Then
            Rewind()
            Dim i As Integer
            For i = 0 To Me.RowCount - 2
                MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' A zero or negative Index both leave the cursor on the first row.
            Rewind()
        Else
            ' An Index n between 1 and RowCount - 1 takes n MoveNext calls from the first row;
            ' Index 2, for example, ends on the third row.
            Rewind()
            Dim i As Integer
            For i = 0 To Index - 1
                MoveNext()
            Next
        End If
    End Sub

Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The proxy is registered with Query only when it is first created. Later calls return the
    ''' same list the query already holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property
    
	#Region "Métodos Estendidos"
    
''' <summary>
''' The single validation entry point for AddNew, Insert and Alter. Exceptions are rethrown with a
''' bare Throw, which keeps the original stack trace.
''' </summary>
Private Sub ValidaDados (objEstruturaOrcaCronogramaInfo As EstruturaOrcaCronogramaInfo)
Try

ValidaDadosNotNull(objEstruturaOrcaCronogramaInfo)
Catch ex As Exception

Throw
End Try
End Sub

Private Sub ValidaDELETE (Empresa_eoc As Int16, Item_eoc As String, NumOrca_eoc As Int32, Obra_eoc As String, Periodo_eoc As DateTime, Sequencia_eoc As String, Serv_eoc As String)
End Sub

''' <summary>
''' Collects every missing value before throwing, so one ExceptionValoresInvalidos lists them all.
''' For example, with Obra_eoc and Item_eoc set to Nothing, the list is Obra_eoc,Item_eoc, with the
''' trailing comma kept. The string keys are only checked against Nothing, so an empty string
''' passes; Empresa_eoc, NumOrca_eoc and Qtde_eoc are not checked.
''' </summary>
Private Sub ValidaDadosNotNull(objEstruturaOrcaCronogramaInfo As EstruturaOrcaCronogramaInfo)
Dim ValoresInvalidos As String = ""
Try
If objEstruturaOrcaCronogramaInfo.Obra_eoc Is Nothing Then ValoresInvalidos = ValoresInvalidos & "Obra_eoc,"
If objEstruturaOrcaCronogramaInfo.Serv_eoc Is Nothing Then ValoresInvalidos = ValoresInvalidos & "Serv_eoc,"
If objEstruturaOrcaCronogramaInfo.Item_eoc Is Nothing Then ValoresInvalidos = ValoresInvalidos & "Item_eoc,"
If objEstruturaOrcaCronogramaInfo.Periodo_eoc = "#12:00:00 AM#" Then ValoresInvalidos = ValoresInvalidos & "Periodo_eoc,"
If objEstruturaOrcaCronogramaInfo.Sequencia_eoc Is Nothing Then ValoresInvalidos = ValoresInvalidos & "Sequencia_eoc,"
' The throw happens only after all checks have run, with an empty first argument and the collected
' list as the second.
If ValoresInvalidos <> "" Then
	Throw New ExceptionValoresInvalidos("", ValoresInvalidos)
End If
Catch ex As Exception

Throw
End Try
End Sub

	''' <summary>
    ''' Metodo para adicionar linha na tabela
	''' <c>EstruturaOrcaCronogramaInfo</c>
    ''' </summary>
    Public Overloads Sub AddNew (objEstruturaOrcaCronogramaInfo As EstruturaOrcaCronogramaInfo)
     ' Behaves as add-or-update on the loaded rows. With an empty recordset a row is always added.
     ' Otherwise FindByPrimaryKey looks for the same key, and a new row is added only when that
     ' leaves DefaultView at EOF, so an existing row with that key is overwritten rather than
     ' duplicated. Validation runs first, so invalid input never adds a blank row.
     Try
     
            ValidaDados(objEstruturaOrcaCronogramaInfo)
                                            
            If Me.RowCount = 0 Then
                MyBase.AddNew()
            Else
                Me.FindByPrimaryKey(objEstruturaOrcaCronogramaInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            End If
            
            ' All eight columns are written to whichever row is current after the branch above,
            ' either the found row or the new one.
            Me.Empresa_eoc = objEstruturaOrcaCronogramaInfo.Empresa_eoc
            Me.Obra_eoc = objEstruturaOrcaCronogramaInfo.Obra_eoc
            Me.NumOrca_eoc = objEstruturaOrcaCronogramaInfo.NumOrca_eoc
            Me.Serv_eoc = objEstruturaOrcaCronogramaInfo.Serv_eoc
            Me.Item_eoc = objEstruturaOrcaCronogramaInfo.Item_eoc
            Me.Periodo_eoc = objEstruturaOrcaCronogramaInfo.Periodo_eoc
            Me.Sequencia_eoc = objEstruturaOrcaCronogramaInfo.Sequencia_eoc
            Me.Qtde_eoc = objEstruturaOrcaCronogramaInfo.Qtde_eoc
        Catch ex As Exception
            
            Throw
        End Try
    End Sub

    ''' <summary>
    '''  Metodo para inserir dados na tabela
    ''' '''<c>EstruturaOrcaCronogramaInfo</c>'''
    ''' </summary>
    Public Sub Insert (objEstruturaOrcaCronogramaInfo As EstruturaOrcaCronogramaInfo)
        Try
            ' Validation runs before the base Insert, so missing key values fail here before the
            ' base Insert is called.
            ValidaDados(objEstruturaOrcaCronogramaInfo)

            MyBase.Insert(objEstruturaOrcaCronogramaInfo)
            
        Catch ex As Exception
            
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Metodo para alterar dados na tabela
	''' <c>EstruturaOrcaCronogramaInfo</c>'''
    ''' </summary>
    Public Sub Alter (objEstruturaOrcaCronogramaInfo As EstruturaOrcaCronogramaInfo)
     
        Try
            ' Same order as Insert: the Info object must pass ValidaDados before the base Alter
            ' sees it.
            ValidaDados(objEstruturaOrcaCronogramaInfo)

                                            
            MyBase.Alter(objEstruturaOrcaCronogramaInfo)
            
        Catch ex As Exception
            
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Metodo para excluir dados na tabela.
    ''' </summary>
    '''<param name="Empresa_eoc">Empresa_eoc</param>
    '''<param name="Item_eoc">Item_eoc</param>
    '''<param name="NumOrca_eoc">NumOrca_eoc</param>
    '''<param name="Obra_eoc">Obra_eoc</param>
    '''<param name="Periodo_eoc">Periodo_eoc</param>
    '''<param name="Sequencia_eoc">Sequencia_eoc</param>
    '''<param name="Serv_eoc">Serv_eoc</param>
    Public Sub Delete (Empresa_eoc As Int16, Item_eoc As String, NumOrca_eoc As Int32, Obra_eoc As String, Periodo_eoc As DateTime, Sequencia_eoc As String, Serv_eoc As String)
     
        Try
ValidaDELETE(Empresa_eoc, Item_eoc, NumOrca_eoc, Obra_eoc, Periodo_eoc, Sequencia_eoc, Serv_eoc)
                                               
' Only the seven key values are copied. Qtde_eoc keeps the default of the new object because it is
' not a key column.
Dim objEstruturaOrcaCronogramaInfo As New EstruturaOrcaCronogramaInfo()
objEstruturaOrcaCronogramaInfo.Empresa_eoc = Empresa_eoc
objEstruturaOrcaCronogramaInfo.Obra_eoc = Obra_eoc
objEstruturaOrcaCronogramaInfo.NumOrca_eoc = NumOrca_eoc
objEstruturaOrcaCronogramaInfo.Serv_eoc = Serv_eoc
objEstruturaOrcaCronogramaInfo.Item_eoc = Item_eoc
objEstruturaOrcaCronogramaInfo.Periodo_eoc = Periodo_eoc
objEstruturaOrcaCronogramaInfo.Sequencia_eoc = Sequencia_eoc

' Resolves to the Info overload, which performs the base delete and the in-memory cleanup.
Me.Delete(objEstruturaOrcaCronogramaInfo)
        Catch ex As Exception
            
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Metodo para apagar na tabela
	''' <c>EstruturaOrcaCronogramaInfo</c>'''
    ''' </summary>
    Public Sub Delete (objEstruturaOrcaCronogramaInfo As EstruturaOrcaCronogramaInfo)

        Dim objEstruturaOrcaCronograma As New EstruturaOrcaCronograma()
	            
        Try
            ValidaDELETE(objEstruturaOrcaCronogramaInfo.Empresa_eoc,
        								objEstruturaOrcaCronogramaInfo.Item_eoc,
        								objEstruturaOrcaCronogramaInfo.NumOrca_eoc,
        								objEstruturaOrcaCronogramaInfo.Obra_eoc,
        								objEstruturaOrcaCronogramaInfo.Periodo_eoc,
        								objEstruturaOrcaCronogramaInfo.Sequencia_eoc,
        								objEstruturaOrcaCronogramaInfo.Serv_eoc)
        	
            ' The base Delete runs first. Only when it returns without an exception is the
            ' matching row removed from the loaded recordset.
            MyBase.Delete(objEstruturaOrcaCronogramaInfo)
            
            ' When rows are loaded, the position and filter are saved first because
            ' FindByPrimaryKey repositions DefaultView. RestaurarPosicaoFiltro then puts the
            ' caller's view back.
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()
                ' The lookup uses a fresh object that carries only the seven keys.
                Dim objEstruturaOrcaCronogramaInfoTemp As New EstruturaOrcaCronogramaInfo()               
                  objEstruturaOrcaCronogramaInfoTemp.Empresa_eoc = objEstruturaOrcaCronogramaInfo.Empresa_eoc
                  objEstruturaOrcaCronogramaInfoTemp.Obra_eoc = objEstruturaOrcaCronogramaInfo.Obra_eoc
                  objEstruturaOrcaCronogramaInfoTemp.NumOrca_eoc = objEstruturaOrcaCronogramaInfo.NumOrca_eoc
                  objEstruturaOrcaCronogramaInfoTemp.Serv_eoc = objEstruturaOrcaCronogramaInfo.Serv_eoc
                  objEstruturaOrcaCronogramaInfoTemp.Item_eoc = objEstruturaOrcaCronogramaInfo.Item_eoc
                  objEstruturaOrcaCronogramaInfoTemp.Periodo_eoc = objEstruturaOrcaCronogramaInfo.Periodo_eoc
                  objEstruturaOrcaCronogramaInfoTemp.Sequencia_eoc = objEstruturaOrcaCronogramaInfo.Sequencia_eoc

                Me.FindByPrimaryKey(objEstruturaOrcaCronogramaInfoTemp)

                ' If the row is not among the loaded ones, nothing local is touched; the base
                ' delete has already run by then.
                If Not Me.DefaultView.EOF Then
                    ' The row is removed from DefaultView, and the change is accepted on that row
                    ' only (adAffectCurrent). Other pending edits in the recordset are left as
                    ' they are.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Método que SETA toda a linha
    ''' </summary>
    ''' <returns>EstruturaOrcaCronogramaInfo</returns>
    Public Function GetInfoData () As EstruturaOrcaCronogramaInfo	
' A new object is created on every call. Values are copied into it, so changes made to the
' returned object do not flow back into the row.
Dim objEstruturaOrcaCronogramaInfo As new EstruturaOrcaCronogramaInfo()
' The condition is false when BOF or EOF is true, meaning the view has no current row.
' In that case the returned object keeps its default values.
If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
			     objEstruturaOrcaCronogramaInfo.Empresa_eoc = me.Empresa_eoc
 			     objEstruturaOrcaCronogramaInfo.Obra_eoc = me.Obra_eoc
 			     objEstruturaOrcaCronogramaInfo.NumOrca_eoc = me.NumOrca_eoc
 			     objEstruturaOrcaCronogramaInfo.Serv_eoc = me.Serv_eoc
 			     objEstruturaOrcaCronogramaInfo.Item_eoc = me.Item_eoc
 			     objEstruturaOrcaCronogramaInfo.Periodo_eoc = me.Periodo_eoc
 			     objEstruturaOrcaCronogramaInfo.Sequencia_eoc = me.Sequencia_eoc
 			     objEstruturaOrcaCronogramaInfo.Qtde_eoc = me.Qtde_eoc
End If
Return objEstruturaOrcaCronogramaInfo
End Function

#End Region

End Class
