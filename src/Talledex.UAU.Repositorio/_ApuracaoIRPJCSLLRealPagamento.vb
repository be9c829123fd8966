' Maps the five columns of the "ApuracaoIRPJCSLLRealPagamento" source to a row-cursor entity built
' on SqlClientEntity. Typed properties and their string twins read and write the current row
' through the base class. Nested clause classes collect where, aggregate and join conditions into
' the entity's Query. The Parameters class supplies fresh ADO parameters to the insert, update and
' delete command builders, whose SQL text always uses QuerySource as the table. The Info-based
' AddNew, Insert, Alter and Delete methods validate first, then delegate to the base and keep any
' loaded rows in step with the table.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Uses Empresa_aicrp, NumProc_aicrp and Obra_aicrp as the key (see GetPrimaryKeyFields). The
''' where, aggregate and join helpers below are created lazily, once per entity instance.
''' </summary>
Public MustInherit Class _ApuracaoIRPJCSLLRealPagamento
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Keeps one cached WhereParameter per column. The first read of a column property creates the
    ''' parameter and registers it with the entity's Query, and later reads return that same object.
    ''' Changing its value twice therefore edits one condition rather than adding a second one.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Unlike the cached properties of WhereClause, every read here builds a new WhereParameter
        ''' and adds it to the query. Two reads of Obra_aicrp give two separate conditions on that
        ''' column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub	

        Public ReadOnly Property Empresa_aicrp() As WhereParameter
            Get
                ' Equal is the starting operand, and the parameter template comes from Parameters,
                ' which returns a new ADO parameter object on every call.
                Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.Empresa_aicrp, Parameters.Empresa_aicrp, WhereParameter.Operand.Equal)
                ' The condition is registered under QuerySource, so it applies to this entity's
                ' own table rather than to a joined one.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                Return objWhere
            End Get
        End Property

        Public ReadOnly Property Obra_aicrp() As WhereParameter
            Get
                Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.Obra_aicrp, Parameters.Obra_aicrp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                Return objWhere
            End Get
        End Property

        Public ReadOnly Property NumProc_aicrp() As WhereParameter
            Get
                Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.NumProc_aicrp, Parameters.NumProc_aicrp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                Return objWhere
            End Get
        End Property

        Public ReadOnly Property NumAicr_aicrp() As WhereParameter
            Get
                Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.NumAicr_aicrp, Parameters.NumAicr_aicrp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                Return objWhere
            End Get
        End Property

        Public ReadOnly Property Tipo_aicrp() As WhereParameter
            Get
                Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.Tipo_aicrp, Parameters.Tipo_aicrp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                Return objWhere
            End Get
        End Property


            ''' <summary>
            ''' This back-reference gives the tear-off access to the owning clause's private _entity
            ''' field, which VB allows from a nested class.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Builds the condition through the tear-off only on first use after construction or after
        ''' WhereClauseReset, so repeated reads never add more conditions.
        ''' </summary>
        Public ReadOnly Property Empresa_aicrp() As WhereParameter 
            Get
                If _Empresa_aicrp_W Is Nothing Then
                    _Empresa_aicrp_W = TearOff.Empresa_aicrp
                End If
                Return _Empresa_aicrp_W
            End Get
        End Property

        Public ReadOnly Property Obra_aicrp() As WhereParameter 
            Get
                If _Obra_aicrp_W Is Nothing Then
                    _Obra_aicrp_W = TearOff.Obra_aicrp
                End If
                Return _Obra_aicrp_W
            End Get
        End Property

        Public ReadOnly Property NumProc_aicrp() As WhereParameter 
            Get
                If _NumProc_aicrp_W Is Nothing Then
                    _NumProc_aicrp_W = TearOff.NumProc_aicrp
                End If
                Return _NumProc_aicrp_W
            End Get
        End Property

        Public ReadOnly Property NumAicr_aicrp() As WhereParameter 
            Get
                If _NumAicr_aicrp_W Is Nothing Then
                    _NumAicr_aicrp_W = TearOff.NumAicr_aicrp
                End If
                Return _NumAicr_aicrp_W
            End Get
        End Property

        Public ReadOnly Property Tipo_aicrp() As WhereParameter 
            Get
                If _Tipo_aicrp_W Is Nothing Then
                    _Tipo_aicrp_W = TearOff.Tipo_aicrp
                End If
                Return _Tipo_aicrp_W
            End Get
        End Property

      ''' <summary>
      ''' Nothing in a slot means the column has not been requested since the clause was created or
      ''' last reset.
      ''' </summary>
      Private _Empresa_aicrp_W As WhereParameter = Nothing
      Private _Obra_aicrp_W As WhereParameter = Nothing
      Private _NumProc_aicrp_W As WhereParameter = Nothing
      Private _NumAicr_aicrp_W As WhereParameter = Nothing
      Private _Tipo_aicrp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed. Clearing only the cache would leave old conditions in the query.
        ''' Flushing only the query would leave these properties returning parameters the query no
        ''' longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Empresa_aicrp_W = Nothing
        _Obra_aicrp_W = Nothing
        _NumProc_aicrp_W = Nothing
        _NumAicr_aicrp_W = Nothing
        _Tipo_aicrp_W = Nothing
              Me._entity.Query.FlushWhereParameters()

        End Sub
	
        ''' <summary>
        ''' This is the owning entity, and its Query receives every condition built through this
        ''' clause.
        ''' </summary>
        Private _entity As BusinessEntity

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        Private _tearOff As TearOffWhereParameter = Nothing

        ''' <summary>
        ''' Created on first use and then reused, so all tear-off reads go through one instance
        ''' bound to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Follows the same lazy-cache pattern as WhereClause, but for aggregate parameters: one cached
    ''' AggregateParameter per column, registered with the entity's Query on first read.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

#Region "AggregateParameter TearOff's"
    ''' <summary>
    ''' Each read creates and registers a new AggregateParameter, so reading the same column twice
    ''' adds two aggregates.
    ''' </summary>
    <ComVisible(False)> Public class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub
		
	
        Public ReadOnly Property Empresa_aicrp() As AggregateParameter
            Get
                Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_aicrp, Parameters.Empresa_aicrp)
                ' No QuerySource is passed here, which differs from the where tear-off.
                Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                Return objAggregate
            End Get
        End Property

        Public ReadOnly Property Obra_aicrp() As AggregateParameter
            Get
                Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Obra_aicrp, Parameters.Obra_aicrp)
                Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                Return objAggregate
            End Get
        End Property

        Public ReadOnly Property NumProc_aicrp() As AggregateParameter
            Get
                Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_aicrp, Parameters.NumProc_aicrp)
                Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                Return objAggregate
            End Get
        End Property

        Public ReadOnly Property NumAicr_aicrp() As AggregateParameter
            Get
                Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumAicr_aicrp, Parameters.NumAicr_aicrp)
                Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                Return objAggregate
            End Get
        End Property

        Public ReadOnly Property Tipo_aicrp() As AggregateParameter
            Get
                Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_aicrp, Parameters.Tipo_aicrp)
                Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                Return objAggregate
            End Get
        End Property


    Private _clause as AggregateClause
    End Class
#End Region	

        ''' <summary>
        ''' Registers the aggregate only on the first read after construction or
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_aicrp() As AggregateParameter 
            Get
                If _Empresa_aicrp_W Is Nothing Then
                    _Empresa_aicrp_W = TearOff.Empresa_aicrp
                End If
                Return _Empresa_aicrp_W
            End Get
        End Property

        Public ReadOnly Property Obra_aicrp() As AggregateParameter 
            Get
                If _Obra_aicrp_W Is Nothing Then
                    _Obra_aicrp_W = TearOff.Obra_aicrp
                End If
                Return _Obra_aicrp_W
            End Get
        End Property

        Public ReadOnly Property NumProc_aicrp() As AggregateParameter 
            Get
                If _NumProc_aicrp_W Is Nothing Then
                    _NumProc_aicrp_W = TearOff.NumProc_aicrp
                End If
                Return _NumProc_aicrp_W
            End Get
        End Property

        Public ReadOnly Property NumAicr_aicrp() As AggregateParameter 
            Get
                If _NumAicr_aicrp_W Is Nothing Then
                    _NumAicr_aicrp_W = TearOff.NumAicr_aicrp
                End If
                Return _NumAicr_aicrp_W
            End Get
        End Property

        Public ReadOnly Property Tipo_aicrp() As AggregateParameter 
            Get
                If _Tipo_aicrp_W Is Nothing Then
                    _Tipo_aicrp_W = TearOff.Tipo_aicrp
                End If
                Return _Tipo_aicrp_W
            End Get
        End Property

      Private _Empresa_aicrp_W As AggregateParameter = Nothing
      Private _Obra_aicrp_W As AggregateParameter = Nothing
      Private _NumProc_aicrp_W As AggregateParameter = Nothing
      Private _NumAicr_aicrp_W As AggregateParameter = Nothing
      Private _Tipo_aicrp_W As AggregateParameter = Nothing

     ''' <summary>
     ''' Clears the cached parameters and flushes them from the query together, so the properties
     ''' and the query stay consistent.
     ''' </summary>
     Public Sub AggregateClauseReset()

        _Empresa_aicrp_W = Nothing
        _Obra_aicrp_W = Nothing
        _NumProc_aicrp_W = Nothing
        _NumAicr_aicrp_W = Nothing
        _Tipo_aicrp_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

     End Sub
	
    Private _entity As BusinessEntity
    
	Public Sub New(ByVal entity As BusinessEntity)
        Me._entity = entity
    End Sub
			
    Private _tearOff As TearOffAggregateParameter = Nothing
    Public ReadOnly Property TearOff As TearOffAggregateParameter
        Get
            If _tearOff Is Nothing Then
                _tearOff = new TearOffAggregateParameter(Me)
            End If

            Return _tearOff
        End Get
    End Property
	

    End Class
#End Region	

    ''' <summary>
    ''' Holds one Field slot per column. Every typed property hands its slot to GetField together
    ''' with the column name.
    ''' </summary>
    Private fields As New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
	
    ''' <summary>
    ''' QuerySource must be set here because LoadAll, LoadByPrimaryKey and the insert, update and
    ''' delete builders all take the table name from it.
    ''' </summary>
    Public Sub New() 
        MyBase.New()
        Me.QuerySource = "ApuracaoIRPJCSLLRealPagamento"
    End Sub

	''' <summary>
	''' Only forwards to the base. The Info-based overload further down adds validation and the
	''' look-up by key.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
		
    ''' <summary>
    ''' Builds an unfiltered SELECT * over QuerySource and returns whatever the base LoadFromSql
    ''' reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function

    ''' <summary>
    ''' Parameters go into the dictionary in the order Empresa, Obra, NumProc, which differs from
    ''' the argument order of this method. The declaration prefix built from them is prepended to
    ''' the SELECT.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_aicrp As Short, ByVal NumProc_aicrp As Int32, ByVal Obra_aicrp As String) As Boolean

        Dim parms As ListDictionary = new ListDictionary()
        Dim w As String =""
        parms.Add(Parameters.Empresa_aicrp, Empresa_aicrp) 
        parms.Add(Parameters.Obra_aicrp, Obra_aicrp) 
        parms.Add(Parameters.NumProc_aicrp, NumProc_aicrp) 
        Dim strSQLParameterDeclaration As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' At this point w is still "", so strSQL ends in " WHERE ". The key predicate is appended
        ' only when LoadFromSql is called.
        Dim strSQL As String = strSQLParameterDeclaration & "SELECT * FROM " + "[" + Me.QuerySource + "]" + " WHERE " + w 
        w = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strSQL + w, parms)

    End Function
	
#Region "ColumnNamesCOM"
    ''' <summary>
    ''' The Static local belongs to this entity instance in VB.NET, so each instance creates its own
    ''' names object on the first call and reuses it afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As ApuracaoIRPJCSLLRealPagamentoColumnNames
        Static cw As ApuracaoIRPJCSLLRealPagamentoColumnNames
        If cw Is Nothing Then
            cw = New ApuracaoIRPJCSLLRealPagamentoColumnNames()
        End If
        Return cw
    End Function

	''' <summary>
	''' Exposes the column names to COM callers as read-only properties, since the ColumnNames
	''' constants below are marked ComVisible(False).
	''' </summary>
	<ComClass()> Public Class ApuracaoIRPJCSLLRealPagamentoColumnNames
		
		Public ReadOnly Property Empresa_aicrp() as string 
			Get
				Return "Empresa_aicrp"
			End Get
		End Property
		Public ReadOnly Property Obra_aicrp() as string 
			Get
				Return "Obra_aicrp"
			End Get
		End Property
		Public ReadOnly Property NumProc_aicrp() as string 
			Get
				Return "NumProc_aicrp"
			End Get
		End Property
		Public ReadOnly Property NumAicr_aicrp() as string 
			Get
				Return "NumAicr_aicrp"
			End Get
		End Property
		Public ReadOnly Property Tipo_aicrp() as string 
			Get
				Return "Tipo_aicrp"
			End Get
		End Property
		
	End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' These constants are the keys passed to GetField, IsColumnNull, SetColumnNull and the
    ''' join-condition dictionaries. Renaming one changes every look-up that uses it.
    ''' </summary>
    <ComVisible(False)>Public Class ColumnNames
        
		Public Const Empresa_aicrp As String = "Empresa_aicrp"
        Public Const Obra_aicrp As String = "Obra_aicrp"
        Public Const NumProc_aicrp As String = "NumProc_aicrp"
        Public Const NumAicr_aicrp As String = "NumAicr_aicrp"
        Public Const Tipo_aicrp As String = "Tipo_aicrp"


	End Class
#End Region	
	
#Region "Properties" 
    ''' <summary>
    ''' Each typed property reads or writes the current row's column through the base getter or
    ''' setter. The Field slot from MyFields and the column name together identify the column.
    ''' </summary>
    Public Overridable Property Empresa_aicrp() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_aicrp, ColumnNames.Empresa_aicrp))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_aicrp, ColumnNames.Empresa_aicrp), Value)
        End Set
    End Property

    Public Overridable Property Obra_aicrp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_aicrp, ColumnNames.Obra_aicrp))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_aicrp, ColumnNames.Obra_aicrp), Value)
        End Set
    End Property

    Public Overridable Property NumProc_aicrp() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProc_aicrp, ColumnNames.NumProc_aicrp))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumProc_aicrp, ColumnNames.NumProc_aicrp), Value)
        End Set
    End Property

    Public Overridable Property NumAicr_aicrp() As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumAicr_aicrp, ColumnNames.NumAicr_aicrp))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumAicr_aicrp, ColumnNames.NumAicr_aicrp), Value)
        End Set
    End Property

    Public Overridable Property Tipo_aicrp() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_aicrp, ColumnNames.Tipo_aicrp))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_aicrp, ColumnNames.Tipo_aicrp), Value)
        End Set
    End Property


   ''' <summary>
   ''' Maps an empty string to a database null in both directions. Setting "12" parses the text with
   ''' SetShortAsString and assigns it through Empresa_aicrp, while setting "" marks the column
   ''' null.
   ''' </summary>
   Public Overridable Property s_Empresa_aicrp() As String
      Get
        If Me.IsColumnNull(ColumnNames.Empresa_aicrp) Then
           Return String.Empty
        Else
	       Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_aicrp, ColumnNames.Empresa_aicrp))
        End If
      End Get
      Set(ByVal Value As String)
        ' VB's string = operator treats Nothing as equal to "", so assigning Nothing also makes
        ' the column null.
        If String.Empty = Value Then
          Me.SetColumnNull(ColumnNames.Empresa_aicrp)
        Else
          Me.Empresa_aicrp = MyBase.SetShortAsString(Value)
        End If
      End Set
   End Property

   ''' <summary>
   ''' Only an exact empty string becomes null, so a value made only of spaces is stored as given.
   ''' </summary>
   Public Overridable Property s_Obra_aicrp() As String
      Get
        If Me.IsColumnNull(ColumnNames.Obra_aicrp) Then
           Return String.Empty
        Else
	       Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_aicrp, ColumnNames.Obra_aicrp))
        End If
      End Get
      Set(ByVal Value As String)
        If String.Empty = Value Then
          Me.SetColumnNull(ColumnNames.Obra_aicrp)
        Else
          Me.Obra_aicrp = MyBase.SetStringAsString(Value)
        End If
      End Set
   End Property

   ''' <summary>
   ''' Follows the same null mapping as s_Empresa_aicrp. Non-empty text is parsed by
   ''' SetIntegerAsString before it reaches NumProc_aicrp.
   ''' </summary>
   Public Overridable Property s_NumProc_aicrp() As String
      Get
        If Me.IsColumnNull(ColumnNames.NumProc_aicrp) Then
           Return String.Empty
        Else
	       Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProc_aicrp, ColumnNames.NumProc_aicrp))
        End If
      End Get
      Set(ByVal Value As String)
        If String.Empty = Value Then
          Me.SetColumnNull(ColumnNames.NumProc_aicrp)
        Else
          Me.NumProc_aicrp = MyBase.SetIntegerAsString(Value)
        End If
      End Set
   End Property

   Public Overridable Property s_NumAicr_aicrp() As String
      Get
        If Me.IsColumnNull(ColumnNames.NumAicr_aicrp) Then
           Return String.Empty
        Else
	       Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumAicr_aicrp, ColumnNames.NumAicr_aicrp))
        End If
      End Get
      Set(ByVal Value As String)
        If String.Empty = Value Then
          Me.SetColumnNull(ColumnNames.NumAicr_aicrp)
        Else
          Me.NumAicr_aicrp = MyBase.SetIntegerAsString(Value)
        End If
      End Set
   End Property

   ''' <summary>
   ''' Non-empty text is parsed by SetByteAsString into the Byte property.
   ''' </summary>
   Public Overridable Property s_Tipo_aicrp() As String
      Get
        If Me.IsColumnNull(ColumnNames.Tipo_aicrp) Then
           Return String.Empty
        Else
	       Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_aicrp, ColumnNames.Tipo_aicrp))
        End If
      End Get
      Set(ByVal Value As String)
        If String.Empty = Value Then
          Me.SetColumnNull(ColumnNames.Tipo_aicrp)
        Else
          Me.Tipo_aicrp = MyBase.SetByteAsString(Value)
        End If
      End Set
   End Property

#End Region  
	
#Region "Where Clause"
    ''' <summary>
    ''' Created once per entity, so cached where parameters persist across queries until
    ''' WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
#End Region  

#Region "Aggregate Clause"
    ''' <summary>
    ''' Created once per entity, so cached aggregates persist until AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = new AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
#End Region  
	
    ''' <summary>
    ''' Derives the column list from the parameter names by stripping "@", and adds one "?"
    ''' placeholder per parameter. With the five parameters this yields INSERT INTO
    ''' [ApuracaoIRPJCSLLRealPagamento]
    ''' ([Empresa_aicrp],[Obra_aicrp],[NumProc_aicrp],[NumAicr_aicrp],[Tipo_aicrp]) VALUES
    ''' (?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As Command = New Command()
        Dim p As Parameter
        Dim strColumnNames, strColumnValues As StringBuilder
        strColumnNames = New StringBuilder()
        strColumnValues = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        ' The placeholders are positional, so the order in which CreateParameters appends
        ' parameters is also the order in which values bind to columns.
        For Each p In cmd.Parameters
            strColumnNames.Append("[")
            strColumnNames.Append(p.Name.Replace("@",""))
            strColumnNames.Append("],")
            strColumnValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. CreateParameters always appends five
        ' parameters, so neither builder is ever empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
            strColumnNames.ToString(0, strColumnNames.Length - 1), strColumnValues.ToString(0, strColumnValues.Length - 1))
                            
        Return cmd

    End Function	
	
    
    ''' <summary>
    ''' Passes the same five parameters to the base GetSQLUpdate, which produces the statement text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As Command = New Command()

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function	
	
	
    ''' <summary>
    ''' Appends only the three key parameters. The declaration text built from them has to be
    ''' assigned first, because the DELETE statement is then added to it with +=.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sql As StringBuilder = New StringBuilder()
        Dim cmd As Command = New Command()
		
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Empresa_aicrp)
		cmd.Parameters.Append(Parameters.Obra_aicrp)
		cmd.Parameters.Append(Parameters.NumProc_aicrp)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
        ' The predicate comes from the base GetWherePrimaryKey and is placed after the declaration
        ' prefix, mirroring LoadByPrimaryKey.
        cmd.CommandText += "DELETE FROM " + "[" + Me.QuerySource + "]" + " WHERE " + MyBase.GetWherePrimaryKey()
        Return cmd


    End Function
    
    ''' <summary>
    ''' Shared by the insert and update builders. Adding, removing or reordering a column here
    ''' changes both statements and the positional binding of the insert.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Empresa_aicrp)
        cmd.Parameters.Append(Parameters.Obra_aicrp)
        cmd.Parameters.Append(Parameters.NumProc_aicrp)
        cmd.Parameters.Append(Parameters.NumAicr_aicrp)
        cmd.Parameters.Append(Parameters.Tipo_aicrp)

    End Sub 
	
    ''' <summary>
    ''' The same three key columns that LoadByPrimaryKey and GetDeleteCommand bind, listed in a
    ''' different order from CreateParameters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return new String(){"Empresa_aicrp", "NumProc_aicrp", "Obra_aicrp"}
    End Function

    ''' <summary>
    ''' Moves the cursor by rewinding and stepping forward, so the cost grows with Index. Index 3
    ''' rewinds and calls MoveNext three times, landing on the fourth row. Index 0 or a negative
    ''' value stays on the first row. An Index equal to or above RowCount steps to the last row.
    ''' </summary>
    Public Shadows Sub Item(ByVal Index As Integer)
        Dim i As Integer
        If (Index >= Me.RowCount) Then
            MyBase.Rewind()
            ' The loop runs RowCount - 1 times. With RowCount 5 it calls MoveNext four times from
            ' the first row, and with RowCount 0 it does not run at all.
            For i = 0 To Me.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            If (Index <= 0) Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                For i = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub	
		
#Region "JoinClause"

	''' <summary>
	''' Wraps one JoinParameter. JoinsProxy builds a new JoinClause on every look-up, so the cached
	''' _X_J fields last only as long as one wrapper. The conditions themselves live in the
	''' JoinParameter.
	''' </summary>
	<ComVisible(False)> Public class JoinClause

		 Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
        
        ''' <summary>
        ''' Created lazily and bound to the same JoinParameter, so all tear-off reads add to one
        ''' condition dictionary.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter = Nothing
        
		Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

		''' <summary>
		''' Passes the column name straight to the JoinParameter as a result column of the joined
		''' table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

		Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()

		End Sub

        ''' <summary>
        ''' Clears both the parameter's dictionary and the cached properties. Clearing only one side
        ''' would leave the properties returning conditions the join no longer holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_aicrp_J = Nothing
            Me._Obra_aicrp_J = Nothing
            Me._NumProc_aicrp_J = Nothing
            Me._NumAicr_aicrp_J = Nothing
            Me._Tipo_aicrp_J = Nothing

        End Sub
        
        ''' <summary>
        ''' Keys each condition by name. With no FromJoinClause the key is the bare column, e.g.
        ''' "Obra_aicrp". Otherwise it is "[alias].[Obra_aicrp]", using the other join's alias. An
        ''' existing key returns the stored condition, and the Operand given in a later call is
        ''' ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim objJoinCondition As JoinCondition
            Dim parameterName As String

            If FromJoinClause Is Nothing Then
                ' Stripping "@" makes this key equal to the ColumnNames constant. Passing
                ' Parameters.Empresa_aicrp therefore returns the same condition that the
                ' Empresa_aicrp property creates.
                parameterName = ColumnParameter.Name.Replace("@","")
            Else
                parameterName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If

            If Not Me._joinparameter.JoinConditions.ContainsKey(parameterName) Then
                ' This path passes Nothing as the last constructor argument, whereas the tear-off
                ' passes "ApuracaoIRPJCSLLRealPagamento".
                objJoinCondition = new JoinCondition(parameterName, ColumnParameter, String.Empty, Operand, false, nothing, nothing)
                Me._joinparameter.AddJoinCondition(objJoinCondition)				
            Else
                objJoinCondition = Me._joinparameter.JoinConditions(parameterName)
			End If

            Return objJoinCondition

        End Function
	
	''' <summary>
	''' Checks the wrapper's cache first. The tear-off then checks the dictionary, so even a new
	''' JoinClause returns the condition already stored for this column.
	''' </summary>
	Public ReadOnly Property Empresa_aicrp() As JoinCondition 
            Get
                If _Empresa_aicrp_J Is Nothing Then
                    _Empresa_aicrp_J = TearOff.Empresa_aicrp
                End If
                Return _Empresa_aicrp_J
            End Get
        End Property

	Public ReadOnly Property Obra_aicrp() As JoinCondition 
            Get
                If _Obra_aicrp_J Is Nothing Then
                    _Obra_aicrp_J = TearOff.Obra_aicrp
                End If
                Return _Obra_aicrp_J
            End Get
        End Property

	Public ReadOnly Property NumProc_aicrp() As JoinCondition 
            Get
                If _NumProc_aicrp_J Is Nothing Then
                    _NumProc_aicrp_J = TearOff.NumProc_aicrp
                End If
                Return _NumProc_aicrp_J
            End Get
        End Property

	Public ReadOnly Property NumAicr_aicrp() As JoinCondition 
            Get
                If _NumAicr_aicrp_J Is Nothing Then
                    _NumAicr_aicrp_J = TearOff.NumAicr_aicrp
                End If
                Return _NumAicr_aicrp_J
            End Get
        End Property

	Public ReadOnly Property Tipo_aicrp() As JoinCondition 
            Get
                If _Tipo_aicrp_J Is Nothing Then
                    _Tipo_aicrp_J = TearOff.Tipo_aicrp
                End If
                Return _Tipo_aicrp_J
            End Get
        End Property

	   
	Private _Empresa_aicrp_J As JoinCondition = Nothing
	Private _Obra_aicrp_J As JoinCondition = Nothing
	Private _NumProc_aicrp_J As JoinCondition = Nothing
	Private _NumAicr_aicrp_J As JoinCondition = Nothing
	Private _Tipo_aicrp_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter


            ''' <summary>
            ''' Each property looks the column up by its bare name in the JoinParameter's
            ''' dictionary, and creates and adds an Equal condition only when it is missing. This
            ''' keeps at most one such condition per column.
            ''' </summary>
            <ComVisible(False)> Public Class TearOffJoinParameter

                Public Sub New(ByVal clause As JoinParameter)
                    Me._clause = clause
                End Sub
		
	
		Public ReadOnly Property Empresa_aicrp() As JoinCondition
                    Get
                        ' This look-up is what makes repeated reads, and reads through new
                        ' JoinClause wrappers, return the same JoinCondition.
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_aicrp) Then
                            Return Me._clause.JoinConditions(ColumnNames.Empresa_aicrp)
                        Else
                            Dim objJoinCondition As JoinCondition
                            objJoinCondition = new JoinCondition(ColumnNames.Empresa_aicrp, Parameters.Empresa_aicrp, String.Empty, WhereParameter.Operand.Equal, false, nothing, "ApuracaoIRPJCSLLRealPagamento")
                            Me._clause.AddJoinCondition(objJoinCondition)
                            return objJoinCondition
                        End If

                    End Get
                End Property

		Public ReadOnly Property Obra_aicrp() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_aicrp) Then
                            Return Me._clause.JoinConditions(ColumnNames.Obra_aicrp)
                        Else
                            Dim objJoinCondition As JoinCondition
                            objJoinCondition = new JoinCondition(ColumnNames.Obra_aicrp, Parameters.Obra_aicrp, String.Empty, WhereParameter.Operand.Equal, false, nothing, "ApuracaoIRPJCSLLRealPagamento")
                            Me._clause.AddJoinCondition(objJoinCondition)
                            return objJoinCondition
                        End If

                    End Get
                End Property

		Public ReadOnly Property NumProc_aicrp() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProc_aicrp) Then
                            Return Me._clause.JoinConditions(ColumnNames.NumProc_aicrp)
                        Else
                            Dim objJoinCondition As JoinCondition
                            objJoinCondition = new JoinCondition(ColumnNames.NumProc_aicrp, Parameters.NumProc_aicrp, String.Empty, WhereParameter.Operand.Equal, false, nothing, "ApuracaoIRPJCSLLRealPagamento")
                            Me._clause.AddJoinCondition(objJoinCondition)
                            return objJoinCondition
                        End If

                    End Get
                End Property

		Public ReadOnly Property NumAicr_aicrp() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumAicr_aicrp) Then
                            Return Me._clause.JoinConditions(ColumnNames.NumAicr_aicrp)
                        Else
                            Dim objJoinCondition As JoinCondition
                            objJoinCondition = new JoinCondition(ColumnNames.NumAicr_aicrp, Parameters.NumAicr_aicrp, String.Empty, WhereParameter.Operand.Equal, false, nothing, "ApuracaoIRPJCSLLRealPagamento")
                            Me._clause.AddJoinCondition(objJoinCondition)
                            return objJoinCondition
                        End If

                    End Get
                End Property

		Public ReadOnly Property Tipo_aicrp() As JoinCondition
                    Get
                        If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_aicrp) Then
                            Return Me._clause.JoinConditions(ColumnNames.Tipo_aicrp)
                        Else
                            Dim objJoinCondition As JoinCondition
                            objJoinCondition = new JoinCondition(ColumnNames.Tipo_aicrp, Parameters.Tipo_aicrp, String.Empty, WhereParameter.Operand.Equal, false, nothing, "ApuracaoIRPJCSLLRealPagamento")
                            Me._clause.AddJoinCondition(objJoinCondition)
                            return objJoinCondition
                        End If

                    End Get
                End Property

		
        Private _clause as JoinParameter
    End Class

    End Class

#Region "JoinsProxy"
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an unknown alias, so callers must check before using the result.
        ''' Each hit wraps the stored JoinParameter in a new JoinClause.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) = True Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property

    End Class
#End Region 

#Region "JoinProxy"
    
    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins() As JoinsProxy
        Get

            ' The proxy is created and handed to Query.SetJoins only once. Joins added later
            ' through this same object are therefore the ones the query holds.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins

        End Get
    End Property

#End Region

#End Region	
   
#Region "Métodos AddNew, Insert, Update e Delete"

    ''' <summary>
    ''' The only check is the not-null validation. The Catch rethrows with Throw, so the original
    ''' exception and its stack reach the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objApuracaoIRPJCSLLRealPagamentoInfo As ApuracaoIRPJCSLLRealPagamentoInfo)
        Try

            ValidaDadosNotNull(objApuracaoIRPJCSLLRealPagamentoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "Validação Delete"
    Private Sub ValidaDELETE(ByVal Empresa_aicrp As Short, ByVal NumProc_aicrp As Int32, ByVal Obra_aicrp As String)

    End Sub
#End Region

#Region "Método ValidaDadosNotNull"

    ''' <summary>
    ''' Only Obra_aicrp is tested, and only against Nothing, so an empty string passes. The names of
    ''' failing fields accumulate with a trailing comma, e.g. "Obra_aicrp,", and are passed to
    ''' ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objApuracaoIRPJCSLLRealPagamentoInfo As ApuracaoIRPJCSLLRealPagamentoInfo)

        Dim strCamposInvalidos As String = ""

        Try


            If objApuracaoIRPJCSLLRealPagamentoInfo.Obra_aicrp Is Nothing Then
                strCamposInvalidos = strCamposInvalidos & "Obra_aicrp,"
            End If
           
            If strCamposInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCamposInvalidos)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

     ''' <summary>
     ''' Validates, then decides which row receives the values. With rows loaded it searches by key,
     ''' and only when the view ends at EOF does it add a row. Otherwise the five values overwrite
     ''' the row the cursor is on. With RowCount 0 a row is always added.
     ''' </summary>
     Public Overloads Sub AddNew(ByVal objApuracaoIRPJCSLLRealPagamentoInfo As ApuracaoIRPJCSLLRealPagamentoInfo)
        Try
            ValidaDados(objApuracaoIRPJCSLLRealPagamentoInfo)

            If (Me.RowCount <> 0) Then
                MyBase.FindByPrimaryKey(objApuracaoIRPJCSLLRealPagamentoInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
               ' All five columns are copied, including the key columns, whether the row is new or
               ' an existing one found by key.
               Me.Empresa_aicrp = objApuracaoIRPJCSLLRealPagamentoInfo.Empresa_aicrp
                Me.Obra_aicrp = objApuracaoIRPJCSLLRealPagamentoInfo.Obra_aicrp
                Me.NumProc_aicrp = objApuracaoIRPJCSLLRealPagamentoInfo.NumProc_aicrp
                Me.NumAicr_aicrp = objApuracaoIRPJCSLLRealPagamentoInfo.NumAicr_aicrp
                Me.Tipo_aicrp = objApuracaoIRPJCSLLRealPagamentoInfo.Tipo_aicrp

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so an Info with a Nothing Obra_aicrp never reaches the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objApuracaoIRPJCSLLRealPagamentoInfo As ApuracaoIRPJCSLLRealPagamentoInfo)
      Try
            ValidaDados(objApuracaoIRPJCSLLRealPagamentoInfo)
            MyBase.Insert(objApuracaoIRPJCSLLRealPagamentoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Runs the same validation as Insert before the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objApuracaoIRPJCSLLRealPagamentoInfo As ApuracaoIRPJCSLLRealPagamentoInfo)
      Try
         ValidaDados(objApuracaoIRPJCSLLRealPagamentoInfo)
         MyBase.Alter(objApuracaoIRPJCSLLRealPagamentoInfo)

      Catch ex As Exception
         Throw
      End Try
   End Sub

    ''' <summary>
    ''' Builds an Info holding only the three key fields and passes it to the Info overload.
    ''' NumAicr_aicrp and Tipo_aicrp keep their defaults, since a delete needs only the key.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_aicrp as Short, ByVal NumProc_aicrp as Int32, ByVal Obra_aicrp as String)
      Try
      
        Call ValidaDELETE(Empresa_aicrp, NumProc_aicrp, Obra_aicrp)

        Dim objInfo As New ApuracaoIRPJCSLLRealPagamentoInfo()
                                    objInfo.Empresa_aicrp = Empresa_aicrp
            objInfo.Obra_aicrp = Obra_aicrp
            objInfo.NumProc_aicrp = NumProc_aicrp

         Delete(objInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base first, then, if rows are loaded, removes the matching row from the
    ''' local view as well.
    ''' </summary>
    Public Sub Delete(ByVal objApuracaoIRPJCSLLRealPagamentoInfo As ApuracaoIRPJCSLLRealPagamentoInfo)
      Dim objDao As New ApuracaoIRPJCSLLRealPagamento

        Try

        Call ValidaDELETE(objApuracaoIRPJCSLLRealPagamentoInfo.Empresa_aicrp, objApuracaoIRPJCSLLRealPagamentoInfo.NumProc_aicrp, objApuracaoIRPJCSLLRealPagamentoInfo.Obra_aicrp)

        MyBase.Delete(objApuracaoIRPJCSLLRealPagamentoInfo)

            If (Me.RowCount <> 0) Then
                ' The position and filter are saved before FindByPrimaryKey because the find moves
                ' the cursor. They are restored afterwards so the caller's place in the rowset is
                ' kept.
                MyBase.ArmazenarPosicaoEFiltro()
                ' Only the key fields are copied, since FindByPrimaryKey needs nothing else.
                Dim objApuracaoIRPJCSLLRealPagamentoInfo_A As ApuracaoIRPJCSLLRealPagamentoInfo = New ApuracaoIRPJCSLLRealPagamentoInfo()
                objApuracaoIRPJCSLLRealPagamentoInfo_A.Empresa_aicrp = objApuracaoIRPJCSLLRealPagamentoInfo.Empresa_aicrp
                objApuracaoIRPJCSLLRealPagamentoInfo_A.Obra_aicrp = objApuracaoIRPJCSLLRealPagamentoInfo.Obra_aicrp
                objApuracaoIRPJCSLLRealPagamentoInfo_A.NumProc_aicrp = objApuracaoIRPJCSLLRealPagamentoInfo.NumProc_aicrp
                MyBase.FindByPrimaryKey(objApuracaoIRPJCSLLRealPagamentoInfo_A)
                ' When the key is not in the loaded rows, the view is left unchanged apart from
                ' the restore below.
                If Not Me.DefaultView.EOF Then
                    ' Deletes only the current record of the view and accepts that single change,
                    ' leaving other pending edits in the rowset untouched.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Método GetInfoData"

    ''' <summary>
    ''' Always returns a new Info. When the view has no current row (BOF or EOF set), its fields
    ''' keep their defaults and Nothing is not returned.
    ''' </summary>
    Public Function GetInfoData() As ApuracaoIRPJCSLLRealPagamentoInfo

        Dim objApuracaoIRPJCSLLRealPagamentoInfo As ApuracaoIRPJCSLLRealPagamentoInfo
        objApuracaoIRPJCSLLRealPagamentoInfo = New ApuracaoIRPJCSLLRealPagamentoInfo()
        ' Or does not short-circuit, so both EOF and BOF are read before the copy is skipped.
        If Not (Me.DefaultView.EOF = True Or Me.DefaultView.BOF = True) Then

              objApuracaoIRPJCSLLRealPagamentoInfo.Empresa_aicrp = Me.Empresa_aicrp
            objApuracaoIRPJCSLLRealPagamentoInfo.Obra_aicrp = Me.Obra_aicrp
            objApuracaoIRPJCSLLRealPagamentoInfo.NumProc_aicrp = Me.NumProc_aicrp
            objApuracaoIRPJCSLLRealPagamentoInfo.NumAicr_aicrp = Me.NumAicr_aicrp
            objApuracaoIRPJCSLLRealPagamentoInfo.Tipo_aicrp = Me.Tipo_aicrp

        End If

        Return objApuracaoIRPJCSLLRealPagamentoInfo

    End Function

#End Region

#Region "Parameters"
       ''' <summary>
       ''' Each property builds a new ADO parameter on every read, so commands and where parameters
       ''' never share a parameter object. Obra_aicrp is VarChar with size 5, and the numeric types
       ''' pass size 0.
       ''' </summary>
       <ComVisible(False)>Public class Parameters
        '''<Summary>
        '''  Retorna uma instancia de um UAUADODB.Parameter para a coluna: Empresa_aicrp
        ''' </Summary>
        Public Shared ReadOnly Property Empresa_aicrp() As UAUADODB.Parameter 
            Get
                ' SmallInt matches the Short type of the Empresa_aicrp property.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_aicrp", SqlDbType.SmallInt, 0)
            End Get
        End Property


        '''<Summary>
        '''  Retorna uma instancia de um UAUADODB.Parameter para a coluna: Obra_aicrp
        ''' </Summary>
        Public Shared ReadOnly Property Obra_aicrp() As UAUADODB.Parameter 
            Get
                ' This is the only parameter with a non-zero size.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_aicrp", SqlDbType.VarChar, 5)
            End Get
        End Property


        '''<Summary>
        '''  Retorna uma instancia de um UAUADODB.Parameter para a coluna: NumProc_aicrp
        ''' </Summary>
        Public Shared ReadOnly Property NumProc_aicrp() As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_aicrp", SqlDbType.Int, 0)
            End Get
        End Property


        '''<Summary>
        '''  Retorna uma instancia de um UAUADODB.Parameter para a coluna: NumAicr_aicrp
        ''' </Summary>
        Public Shared ReadOnly Property NumAicr_aicrp() As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumAicr_aicrp", SqlDbType.Int, 0)
            End Get
        End Property


        '''<Summary>
        '''  Retorna uma instancia de um UAUADODB.Parameter para a coluna: Tipo_aicrp
        ''' </Summary>
        Public Shared ReadOnly Property Tipo_aicrp() As UAUADODB.Parameter 
            Get
                ' TinyInt pairs with the Byte type of Tipo_aicrp.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_aicrp", SqlDbType.TinyInt, 0)
            End Get
        End Property


    End Class
#End Region	

    ''' <summary>
    ''' Plain holders for one Field per column. The slots start as Nothing, and each is handed with
    ''' its column name to GetField by the typed properties.
    ''' </summary>
    Private Class MyFields

#Region "MyFields"
            Public Property Empresa_aicrp() As Field 
            Get
                Return Me._Empresa_aicrp
            End Get
            Set(ByVal Value As Field) 
                Me._Empresa_aicrp = Value
            End Set
         End Property

         Private _Empresa_aicrp As Field

            Public Property Obra_aicrp() As Field 
            Get
                Return Me._Obra_aicrp
            End Get
            Set(ByVal Value As Field) 
                Me._Obra_aicrp = Value
            End Set
         End Property

         Private _Obra_aicrp As Field

            Public Property NumProc_aicrp() As Field 
            Get
                Return Me._NumProc_aicrp
            End Get
            Set(ByVal Value As Field) 
                Me._NumProc_aicrp = Value
            End Set
         End Property

         Private _NumProc_aicrp As Field

            Public Property NumAicr_aicrp() As Field 
            Get
                Return Me._NumAicr_aicrp
            End Get
            Set(ByVal Value As Field) 
                Me._NumAicr_aicrp = Value
            End Set
         End Property

         Private _NumAicr_aicrp As Field

            Public Property Tipo_aicrp() As Field 
            Get
                Return Me._Tipo_aicrp
            End Get
            Set(ByVal Value As Field) 
                Me._Tipo_aicrp = Value
            End Set
         End Property

         Private _Tipo_aicrp As Field


#End Region	

    End Class

End Class
