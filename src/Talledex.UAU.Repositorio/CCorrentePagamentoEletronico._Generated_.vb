' Maps the CCorrentePagamentoEletronico table, keyed by four columns, onto a SqlClientEntity whose
' base class holds the loaded rows, the current row and a shared Query object. The Where,
' Aggregate and Joins members return lazily created builders that register parameters and join
' conditions on that Query the first time a column property is read. The typed and string
' properties read and write the current row through the base getField helpers. The insert, update
' and delete commands are built from ADODB parameters produced by the nested Parameters class. The
' Info-based AddNew, Insert, Alter and Delete methods validate first and then delegate to the base
' class, keeping the loaded rows in step.
Option Strict On
Option Explicit On

Imports System
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
''' <summary>
'''		Encapsulates the 'CCorrentePagamentoEletronico' table
''' </summary>

Public MustInherit Class _CCorrentePagamentoEletronico
    Inherits Talledex.UAU.DAL.SqlClientEntity


#Region "Where Clause"
    ''' <summary>
    ''' Column filters for one entity. Each column property registers a single Equal WhereParameter
    ''' on the entity's Query on its first read and caches it, so repeated reads do not add
    ''' duplicate conditions until WhereClauseReset clears the cache.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the entity whose Query and QuerySource receive every parameter this clause and its
        ''' tear-off register.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "TearOff's"
        ''' <summary>
        ''' Uncached filter factory. Every read of a property here builds a new WhereParameter and
        ''' adds it to the Query, so reading the same property twice adds two conditions on that
        ''' column. The cached WhereClause properties go through here once per column.
        ''' </summary>
        <ComVisible(False)> _
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_ccpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ccpe, Parameters.Empresa_ccpe, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property, for
                    ' example from a watch window, adds the filter to the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_ccpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_ccpe, Parameters.Banco_ccpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_ccpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_ccpe, Parameters.Conta_ccpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numero_ccpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Numero_ccpe, Parameters.Numero_ccpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Created once per WhereClause and then reused; it holds only a back reference to this
        ''' clause.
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
        ''' The first read registers the parameter through TearOff; later reads return the same
        ''' object without registering again, so settings made on it apply to the condition already
        ''' in the query.
        ''' </summary>
        Public ReadOnly Property Empresa_ccpe() As WhereParameter 
            Get
                If _Empresa_ccpe_W Is Nothing Then
                    _Empresa_ccpe_W = TearOff.Empresa_ccpe
                End If
                Return _Empresa_ccpe_W
            End Get
        End Property

        Public ReadOnly Property Banco_ccpe() As WhereParameter 
            Get
                If _Banco_ccpe_W Is Nothing Then
                    _Banco_ccpe_W = TearOff.Banco_ccpe
                End If
                Return _Banco_ccpe_W
            End Get
        End Property

        Public ReadOnly Property Conta_ccpe() As WhereParameter 
            Get
                If _Conta_ccpe_W Is Nothing Then
                    _Conta_ccpe_W = TearOff.Conta_ccpe
                End If
                Return _Conta_ccpe_W
            End Get
        End Property

        Public ReadOnly Property Numero_ccpe() As WhereParameter 
            Get
                If _Numero_ccpe_W Is Nothing Then
                    _Numero_ccpe_W = TearOff.Numero_ccpe
                End If
                Return _Numero_ccpe_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing means the column has no registered filter since construction or the last
        ''' WhereClauseReset.
        ''' </summary>
        Private _Empresa_ccpe_W As WhereParameter = Nothing
        Private _Banco_ccpe_W As WhereParameter = Nothing
        Private _Conta_ccpe_W As WhereParameter = Nothing
        Private _Numero_ccpe_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clearing the caches and flushing the query must go together: flushing alone would leave
        ''' the properties returning parameters that are no longer in the query, and clearing alone
        ''' would leave the old conditions in place while new reads add more.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Empresa_ccpe_W = Nothing
        _Banco_ccpe_W = Nothing
        _Conta_ccpe_W = Nothing
        _Numero_ccpe_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class


    ''' <summary>
    ''' One WhereClause lives as long as the entity, so filters from an earlier query stay
    ''' registered until WhereClauseReset is called.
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
    ''' Aggregate counterpart of WhereClause with the same caching and reset rules; parameters are
    ''' added to the Query without the QuerySource that where parameters receive.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Every read creates a new AggregateParameter for the column and adds it to the Query, so
        ''' direct reads here can add several aggregates on one column.
        ''' </summary>
        <ComVisible(False)> _
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
    
        
            Public ReadOnly Property Empresa_ccpe() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ccpe, Parameters.Empresa_ccpe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_ccpe() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_ccpe, Parameters.Banco_ccpe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_ccpe() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_ccpe, Parameters.Conta_ccpe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numero_ccpe() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Numero_ccpe, Parameters.Numero_ccpe)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
#End Region	

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
              If _tearOff Is Nothing Then
                  _tearOff = new TearOffAggregateParameter(Me)
              End If

              Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Cached like the where properties: only the first read since the last reset adds an
        ''' aggregate parameter.
        ''' </summary>
        Public ReadOnly Property Empresa_ccpe() As AggregateParameter 
            Get
                If _Empresa_ccpe_W Is Nothing Then
                    _Empresa_ccpe_W = TearOff.Empresa_ccpe
                End If
                Return _Empresa_ccpe_W
            End Get
        End Property

        Public ReadOnly Property Banco_ccpe() As AggregateParameter 
            Get
                If _Banco_ccpe_W Is Nothing Then
                    _Banco_ccpe_W = TearOff.Banco_ccpe
                End If
                Return _Banco_ccpe_W
            End Get
        End Property

        Public ReadOnly Property Conta_ccpe() As AggregateParameter 
            Get
                If _Conta_ccpe_W Is Nothing Then
                    _Conta_ccpe_W = TearOff.Conta_ccpe
                End If
                Return _Conta_ccpe_W
            End Get
        End Property

        Public ReadOnly Property Numero_ccpe() As AggregateParameter 
            Get
                If _Numero_ccpe_W Is Nothing Then
                    _Numero_ccpe_W = TearOff.Numero_ccpe
                End If
                Return _Numero_ccpe_W
            End Get
        End Property

        Private _Empresa_ccpe_W As AggregateParameter = Nothing
        Private _Banco_ccpe_W As AggregateParameter = Nothing
        Private _Conta_ccpe_W As AggregateParameter = Nothing
        Private _Numero_ccpe_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes the Query's aggregate list together, for the
        ''' same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Empresa_ccpe_W = Nothing
        _Banco_ccpe_W = Nothing
        _Conta_ccpe_W = Nothing
        _Numero_ccpe_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class


    ''' <summary>
    ''' Created on first access and kept for the life of the entity.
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
    ''' One Field slot per column, handed to the base getField together with the column name by
    ''' every typed and string property.
    ''' </summary>
    Private class MyFields
        Public Property Empresa_ccpe() As Field
            Get
                Return Me._Empresa_ccpe
            End Get
            Set(ByVal value As Field)
                Me._Empresa_ccpe = value
            End Set
        End Property
        Public Property Banco_ccpe() As Field
            Get
                Return Me._Banco_ccpe
            End Get
            Set(ByVal value As Field)
                Me._Banco_ccpe = value
            End Set
        End Property
        Public Property Conta_ccpe() As Field
            Get
                Return Me._Conta_ccpe
            End Get
            Set(ByVal value As Field)
                Me._Conta_ccpe = value
            End Set
        End Property
        Public Property Numero_ccpe() As Field
            Get
                Return Me._Numero_ccpe
            End Get
            Set(ByVal value As Field)
                Me._Numero_ccpe = value
            End Set
        End Property

        Private _Empresa_ccpe As Field
        Private _Banco_ccpe As Field
        Private _Conta_ccpe As Field
        Private _Numero_ccpe As Field
    End Class

    ''' <summary>
    ''' Each entity instance has its own set of field slots.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#Region "Constructors"

    Public Sub New() 
        ' The table name set here is used by LoadAll, LoadByPrimaryKey, the insert, update and
        ' delete commands and every where registration.
        Me.QuerySource = "CCorrentePagamentoEletronico"
    End Sub
    
#End Region

#Region "AddNew()"

    ''' <summary>
    ''' Only forwards to the base AddNew; the Info overload further down adds validation and key
    ''' lookup.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
        
    End Sub

    
#End Region			


#Region "LoadAll()"

    Function LoadAll() As Boolean
        ' Loads every row of the table; the table name is not bracketed here, unlike in the other
        ' statements of this class.
        Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource)
    End Function
    
#End Region			
              
    
#Region "LoadByPrimaryKey()"

    ''' <summary>
    ''' The signature takes Banco, Conta, Empresa, Numero, while the dictionary is filled Empresa,
    ''' Banco, Conta, Numero, so callers must follow the signature order: LoadByPrimaryKey(1,
    ''' "123-4", 2, 55) means Banco 1, account "123-4", Empresa 2, Numero 55. The SQL is the
    ''' parameter declarations, then SELECT with the WHERE text from GetWherePrimaryKey; the same
    ''' dictionary supplies the values.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Banco_ccpe As System.Int16, ByVal Conta_ccpe As System.String, ByVal Empresa_ccpe As System.Int16, ByVal Numero_ccpe As System.Int32) As Boolean
        Dim parameters as ListDictionary = New ListDictionary()
        dim strWherePrimaryKey as string = ""
    parameters.Add(_CCorrentePagamentoEletronico.Parameters.Empresa_ccpe, Empresa_ccpe)
    parameters.Add(_CCorrentePagamentoEletronico.Parameters.Banco_ccpe, Banco_ccpe)
    parameters.Add(_CCorrentePagamentoEletronico.Parameters.Conta_ccpe, Conta_ccpe)
    parameters.Add(_CCorrentePagamentoEletronico.Parameters.Numero_ccpe, Numero_ccpe)
        ' The declaration text is built from the dictionary and must come before the SELECT so the
        ' statement sees the parameters declared first.
        Dim strSQLParameters as string = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        strSQLParameters = strSQLParameters + "SELECT * FROM [" + me.QuerySource + "] WHERE "
        strWherePrimaryKey = GetWherePrimaryKey()
        return LoadFromSql(strSQLParameters + strWherePrimaryKey, parameters)
    End Function


#End Region
    
#Region "Properties de Acesso"

    ''' <summary>
    ''' The Int16 type matches the SmallInt parameter for this column; reads and writes go to the
    ''' current row.
    ''' </summary>
    Public Overridable Property [Empresa_ccpe]() As System.Int16
        Get
            Return Me.GetShort(MyBase.getField(fields.Empresa_ccpe,"Empresa_ccpe"))
        End Get
        Set
            Me.SetShort(MyBase.getField(fields.Empresa_ccpe,"Empresa_ccpe"), Value)
        End Set
    End Property

    Public Overridable Property [Banco_ccpe]() As System.Int16
        Get
            Return Me.GetShort(MyBase.getField(fields.Banco_ccpe,"Banco_ccpe"))
        End Get
        Set
            Me.SetShort(MyBase.getField(fields.Banco_ccpe,"Banco_ccpe"), Value)
        End Set
    End Property

    Public Overridable Property [Conta_ccpe]() As System.String
        Get
            Return Me.GetString(MyBase.getField(fields.Conta_ccpe,"Conta_ccpe"))
        End Get
        Set
            Me.SetString(MyBase.getField(fields.Conta_ccpe,"Conta_ccpe"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 matches the Int parameter declared for this column.
    ''' </summary>
    Public Overridable Property [Numero_ccpe]() As System.Int32
        Get
            Return Me.GetInteger(MyBase.getField(fields.Numero_ccpe,"Numero_ccpe"))
        End Get
        Set
            Me.SetInteger(MyBase.getField(fields.Numero_ccpe,"Numero_ccpe"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' An empty string stands for NULL in both directions: a NULL column reads as "", and assigning
    ''' "" sets the column to NULL instead of converting it.
    ''' </summary>
    Public Overridable Property [s_Empresa_ccpe]() As String
        Get
            If Me.IsColumnNull("Empresa_ccpe") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(MyBase.getField(fields.Empresa_ccpe,"Empresa_ccpe"))
            End If
        End Get
        Set
            ' VB string equality treats Nothing as equal to "", so assigning Nothing also sets the
            ' column to NULL.
            If String.Empty = Value Then
                Me.SetColumnNull("Empresa_ccpe")
            Else
                ' Non-empty text is converted and then stored through the typed property, so the
                ' same field path is used as for a direct numeric assignment.
                Me.Empresa_ccpe = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_Banco_ccpe]() As String
        Get
            If Me.IsColumnNull("Banco_ccpe") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(MyBase.getField(fields.Banco_ccpe,"Banco_ccpe"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("Banco_ccpe")
            Else
                Me.Banco_ccpe = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because "" means NULL here, an empty account string cannot be stored through s_Conta_ccpe,
    ''' while assigning "" to Conta_ccpe goes through SetString.
    ''' </summary>
    Public Overridable Property [s_Conta_ccpe]() As String
        Get
            If Me.IsColumnNull("Conta_ccpe") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.getField(fields.Conta_ccpe,"Conta_ccpe"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("Conta_ccpe")
            Else
                Me.Conta_ccpe = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property [s_Numero_ccpe]() As String
        Get
            If Me.IsColumnNull("Numero_ccpe") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(MyBase.getField(fields.Numero_ccpe,"Numero_ccpe"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("Numero_ccpe")
            Else
                Me.Numero_ccpe = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property


#End Region	

#Region "GetInsertCommand, GetUpdateCommand, GetDeleteCommand"

    ''' <summary>
    ''' Column list and placeholders are both derived from the parameters in the order
    ''' CreateParameters appends them, producing
    ''' "[Empresa_ccpe],[Banco_ccpe],[Conta_ccpe],[Numero_ccpe]" and "?,?,?,?"; the positional "?"
    ''' marks rely on that order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command
        Dim columns As StringBuilder = New StringBuilder()
        Dim parameters As StringBuilder = New StringBuilder()
        
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        CreateParameters(cmd)
                    
        ' Replace removes the "@" prefix so the parameter name doubles as the column name.
        For Each p As Parameter In cmd.Parameters
            columns.Append("[")
            columns.Append(p.Name.Replace("@", ""))
            columns.Append("],")
            parameters.Append("?,")
        Next
                   
        ' ToString(0, Length - 1) drops the trailing comma each loop pass leaves.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                                Me.QuerySource, _
                                columns.ToString(0, columns.Length - 1), _
                                parameters.ToString(0, parameters.Length - 1))
    
        Return cmd
        
    End Function

    ''' <summary>
    ''' Uses the same four parameters as the insert; the SET and WHERE text comes from the base
    ''' GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command  = New Command

        cmd.CommandType = CommandTypeEnum.adCmdText
        
        CreateParameters(cmd)
        
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        
        Return cmd
    End Function

    ''' <summary>
    ''' The four key parameters are appended first so CriaDeclaracaoParametros can emit their
    ''' declarations, and the DELETE with the base primary-key WHERE text is appended after them.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sbParamName As New StringBuilder()
        Dim cmd As Command = new Command()                

            cmd.CommandType = CommandTypeEnum.adCmdText
    
        cmd.Parameters.Append(Parameters.Empresa_ccpe)
        cmd.Parameters.Append(Parameters.Banco_ccpe)
        cmd.Parameters.Append(Parameters.Conta_ccpe)
        cmd.Parameters.Append(Parameters.Numero_ccpe)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
            
        Return cmd
        
    End Function


    ''' <summary>
    ''' Shared by the insert and update commands; changing this order changes which column each "?"
    ''' placeholder in the insert maps to.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
    
        cmd.Parameters.Append(Parameters.Empresa_ccpe)
        cmd.Parameters.Append(Parameters.Banco_ccpe)
        cmd.Parameters.Append(Parameters.Conta_ccpe)
        cmd.Parameters.Append(Parameters.Numero_ccpe)
    
    End Sub
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property calls the ADODB parameter factory on every read, and nothing is cached here.
    ''' Size 0 is given for the numeric types and 20 for the VarChar account column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters
        
        Public Shared ReadOnly Property Empresa_ccpe() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ccpe", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Banco_ccpe() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Banco_ccpe", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Conta_ccpe() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Conta_ccpe", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Numero_ccpe() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Numero_ccpe", SqlDbType.Int, 0)
            End Get
        End Property

    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Column name constants used by the where, aggregate and COM helper members.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
    
        Public Const [Empresa_ccpe] as String = "Empresa_ccpe"
        Public Const [Banco_ccpe] as String = "Banco_ccpe"
        Public Const [Conta_ccpe] as String = "Conta_ccpe"
        Public Const [Numero_ccpe] as String = "Numero_ccpe"

    End Class
#End Region	

#Region "Helper ColumnEnumerator"
''' <summary>
''' ColumnNames is not visible to COM, so this lazily created wrapper exposes the same names to COM
''' clients; one instance is kept per entity.
''' </summary>
Public Function ColumnNamesCOM() as CCorrrentePagamentoEletronicoColumnNames
If hl Is Nothing Then
hl = New CCorrrentePagamentoEletronicoColumnNames()	
End If
Return hl
End Function

Private hl as CCorrrentePagamentoEletronicoColumnNames
''' <summary>
''' Each property returns the matching ColumnNames constant.
''' </summary>
<ComClass()>  _
Public Class CCorrrentePagamentoEletronicoColumnNames


		Public ReadOnly Property Empresa_ccpe() as String
     Get
         Return ColumnNames.Empresa_ccpe
     End Get
		End Property

		Public ReadOnly Property Banco_ccpe() as String
     Get
         Return ColumnNames.Banco_ccpe
     End Get
		End Property

		Public ReadOnly Property Conta_ccpe() as String
     Get
         Return ColumnNames.Conta_ccpe
     End Get
		End Property

		Public ReadOnly Property Numero_ccpe() as String
     Get
         Return ColumnNames.Numero_ccpe
     End Get
		End Property

End Class  
#End Region

#Region "Source Generated CodeMaid Managed"
    ''' <summary>
    ''' Key order Banco, Conta, Empresa, Numero matches the LoadByPrimaryKey and Delete signatures,
    ''' not the order in which parameters are appended to commands.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String(){"Banco_ccpe","Conta_ccpe","Empresa_ccpe","Numero_ccpe"}
    End Function
#End Region

#Region "Source Generated CodeMaid Managed"
    ''' <summary>
    ''' Moves the cursor to a zero-based row. Index 0 or less stays on the first row. Example:
    ''' Index 3 with 5 rows rewinds and then moves 3 times, landing on the fourth row. Any Index
    ''' of 5 or more with 5 rows rewinds and then moves 4 times.
    ''' </summary>
    Public Sub Item(ByVal Index as Integer)
        ' RowCount - 2 as the upper bound gives RowCount - 1 moves, landing on the last row. With
        ' no rows, any Index of 0 or more takes this branch and only rewinds, because the loop
        ' from 0 to -2 never runs.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i As Integer = 0 to MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()
                For i As Integer = 0 to Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub
#End Region

#Region "Source Generated CodeMaid Managed"
    ''' <summary>
    ''' The proxy is created and handed to Query.SetJoins only once, so joins added later through it
    ''' reach the same query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
    Get
        If _joins Is Nothing Then
            _joins = new JoinsProxy()
            MyBase.Query.SetJoins(CType(_joins, ListJoinsParameter))
        End If

        Return _joins
    End Get
    End Property
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Wraps one JoinParameter. JoinsProxy builds a new JoinClause on each lookup, so its cached
    ''' conditions last only as long as that instance, while the tear-off checks JoinConditions by
    ''' key to avoid duplicates.
    ''' </summary>
    <ComVisible(False)> _
    Public class JoinClause
        Sub New (byVal JParameter As JoinParameter)     
            Me._joinparameter = JParameter     
        End Sub

        ''' <summary>
        ''' Created on first access and bound to this clause's JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff() as TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter
        <ComVisible(False)> _
        Public class TearOffJoinParameter
      
            Public Sub New(byVal clause As JoinParameter )
                Me._clause = clause
            End Sub

            
            Public ReadOnly Property Empresa_ccpe() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Empresa_ccpe") Then
                        where = Me._clause.JoinConditions("Empresa_ccpe")
                    Else
                        ' The empty string and Nothing fill the remaining constructor arguments;
                        ' the last argument names this table, unlike AddJoinCondition below, which
                        ' passes Nothing.
                        where = New JoinCondition("Empresa_ccpe", Parameters.Empresa_ccpe, "", WhereParameter.Operand.Equal, False, Nothing,"CCorrentePagamentoEletronico")
                        Me._clause.AddJoinCondition(where)
                    End If
                    return where
                End Get
            End Property

            Public ReadOnly Property Banco_ccpe() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Banco_ccpe") Then
                        where = Me._clause.JoinConditions("Banco_ccpe")
                    Else
                        where = New JoinCondition("Banco_ccpe", Parameters.Banco_ccpe, "", WhereParameter.Operand.Equal, False, Nothing,"CCorrentePagamentoEletronico")
                        Me._clause.AddJoinCondition(where)
                    End If
                    return where
                End Get
            End Property

            Public ReadOnly Property Conta_ccpe() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Conta_ccpe") Then
                        where = Me._clause.JoinConditions("Conta_ccpe")
                    Else
                        where = New JoinCondition("Conta_ccpe", Parameters.Conta_ccpe, "", WhereParameter.Operand.Equal, False, Nothing,"CCorrentePagamentoEletronico")
                        Me._clause.AddJoinCondition(where)
                    End If
                    return where
                End Get
            End Property

            Public ReadOnly Property Numero_ccpe() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Numero_ccpe") Then
                        where = Me._clause.JoinConditions("Numero_ccpe")
                    Else
                        where = New JoinCondition("Numero_ccpe", Parameters.Numero_ccpe, "", WhereParameter.Operand.Equal, False, Nothing,"CCorrentePagamentoEletronico")
                        Me._clause.AddJoinCondition(where)
                    End If
                    return where
                End Get
            End Property
            private _clause as JoinParameter
        End Class
    
        ''' <summary>
        ''' Adds a column from the joined table to the result set.
        ''' </summary>
        Public Sub AddResultColumn(byVal ColumnName as String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)   
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()  
        End Sub

        ''' <summary>
        ''' Clears the JoinParameter's conditions and the cached references together so the
        ''' properties create fresh conditions on their next read.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear() 
            Me._Empresa_ccpe_J = Nothing
            Me._Banco_ccpe_J = Nothing
            Me._Conta_ccpe_J = Nothing
            Me._Numero_ccpe_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jc as JoinCondition
            Dim strConcatenado as String
            If FromJoinClause Is Nothing Then
                strConcatenado = ColumnParameter.Name.Replace("@","")
            Else
                strConcatenado = "["+ FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","")  + "]"
            End If
            If Me._joinparameter.JoinConditions.ContainsKey(strConcatenado) Then
                jc = Me._joinparameter.JoinConditions(strConcatenado) 
            Else
                jc = New JoinCondition(strConcatenado, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)
            End If
            Return jc   
        End Function


        ''' <summary>
        ''' Cached per JoinClause instance; the first read goes through the tear-off, which may
        ''' return a condition already stored on the JoinParameter.
        ''' </summary>
        Public ReadOnly Property Empresa_ccpe() As JoinCondition
            Get
                If Me._Empresa_ccpe_J Is Nothing Then
                    Me._Empresa_ccpe_J = TearOff.Empresa_ccpe
                End If
                Return Me._Empresa_ccpe_J
            End Get
        End Property


        Public ReadOnly Property Banco_ccpe() As JoinCondition
            Get
                If Me._Banco_ccpe_J Is Nothing Then
                    Me._Banco_ccpe_J = TearOff.Banco_ccpe
                End If
                Return Me._Banco_ccpe_J
            End Get
        End Property


        Public ReadOnly Property Conta_ccpe() As JoinCondition
            Get
                If Me._Conta_ccpe_J Is Nothing Then
                    Me._Conta_ccpe_J = TearOff.Conta_ccpe
                End If
                Return Me._Conta_ccpe_J
            End Get
        End Property


        Public ReadOnly Property Numero_ccpe() As JoinCondition
            Get
                If Me._Numero_ccpe_J Is Nothing Then
                    Me._Numero_ccpe_J = TearOff.Numero_ccpe
                End If
                Return Me._Numero_ccpe_J
            End Get
        End Property


        Private _Empresa_ccpe_J As JoinCondition = Nothing
        Private _Banco_ccpe_J As JoinCondition = Nothing
        Private _Conta_ccpe_J As JoinCondition = Nothing
        Private _Numero_ccpe_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
    
    End Class


    ''' <summary>
    ''' Adds a typed indexer over the base join list that wraps each JoinParameter in a JoinClause.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list, so callers must check before using
        ''' the result; every hit builds a new wrapper.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
            Get
                If Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return nothing
                End If

            End Get
        End Property
        
    End Class
#End Region

#Region "Source Generated 2"

    ''' <summary>
    ''' Currently only the null check; any exception propagates unchanged to the caller.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCCorrrentePagamentoEletronicoInfo As CCorrentePagamentoEletronicoInfo)
    Try
        ValidaDadosNotNull(objCCorrrentePagamentoEletronicoInfo)
    Catch ex As Exception
        Throw
    End Try


    End Sub

    Private Sub ValidaDELETE(ByVal Banco_ccpe As System.Int16, ByVal Conta_ccpe As System.String, ByVal Empresa_ccpe As System.Int16, ByVal Numero_ccpe As System.Int32)
    End Sub
    Private Sub ValidaDadosNotNull(ByVal objCCorrrentePagamentoEletronicoInfo As CCorrentePagamentoEletronicoInfo)
    ' Collects the names of missing required fields, each followed by a comma, such as
    ' "Conta_ccpe,". Only Conta_ccpe is checked, since the other three fields are value types and
    ' cannot be Nothing.
    Dim strCamposvazios As String = ""
    Try
        If objCCorrrentePagamentoEletronicoInfo.Conta_ccpe Is Nothing Then
    	    strCamposvazios = strCamposvazios & "Conta_ccpe,"
        End If

        If strCamposvazios <> "" Then
            ' Thrown once with the full list, so a caller sees every missing field in one
            ' exception.
            Throw New ExceptionValoresInvalidos("",strCamposvazios)
        End If
    Catch ex As Exception
        Throw
    End Try

    End Sub

    ''' <summary>
    ''' Validation runs before any row is added. When rows are loaded, FindByPrimaryKey positions on
    ''' a row with the same key; if one is found it is overwritten, and a new row is added only at
    ''' EOF. With no rows loaded, a new row is always added. The four values are then written to the
    ''' current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCCorrrentePagamentoEletronicoInfo As CCorrentePagamentoEletronicoInfo)
        Try
	        ValidaDados(objCCorrrentePagamentoEletronicoInfo)
        	
            If Me.RowCount <> 0 Then
        	    FindByPrimaryKey(objCCorrrentePagamentoEletronicoInfo)

            
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Me.[Empresa_ccpe] = objCCorrrentePagamentoEletronicoInfo.[Empresa_ccpe]

            Me.[Banco_ccpe] = objCCorrrentePagamentoEletronicoInfo.[Banco_ccpe]

            Me.[Conta_ccpe] = objCCorrrentePagamentoEletronicoInfo.[Conta_ccpe]

            Me.[Numero_ccpe] = objCCorrrentePagamentoEletronicoInfo.[Numero_ccpe]

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates and then hands the Info to the base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objCCorrrentePagamentoEletronicoInfo As CCorrentePagamentoEletronicoInfo)
        Try
	        ValidaDados(objCCorrrentePagamentoEletronicoInfo)
    		
            ' Delega a chamada para o método da classe base.
            MyBase.Insert(CType(objCCorrrentePagamentoEletronicoInfo, Info))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates and then hands the Info to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objCCorrrentePagamentoEletronicoInfo As CCorrentePagamentoEletronicoInfo)

        Try
	        ValidaDados(objCCorrrentePagamentoEletronicoInfo)
    		
            ' Delega a chamada para o método da classe base.
            MyBase.Alter(CType(objCCorrrentePagamentoEletronicoInfo, Info))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Packs the key, given in Banco, Conta, Empresa, Numero order, into an Info and deletes
    ''' through the Info overload.
    ''' </summary>
    Public Sub Delete(ByVal Banco_ccpe As System.Int16, ByVal Conta_ccpe As System.String, ByVal Empresa_ccpe As System.Int16, ByVal Numero_ccpe As System.Int32)
        Try
	        ValidaDELETE(Banco_ccpe, Conta_ccpe, Empresa_ccpe, Numero_ccpe)
    
            Dim objCCorrrentePagamentoEletronicoInfo As CCorrentePagamentoEletronicoInfo = new CCorrentePagamentoEletronicoInfo()
            objCCorrrentePagamentoEletronicoInfo.Empresa_ccpe = Empresa_ccpe

            objCCorrrentePagamentoEletronicoInfo.Banco_ccpe = Banco_ccpe

            objCCorrrentePagamentoEletronicoInfo.Conta_ccpe = Conta_ccpe

            objCCorrrentePagamentoEletronicoInfo.Numero_ccpe = Numero_ccpe

            Me.Delete(objCCorrrentePagamentoEletronicoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Deletes through the base class, then, if rows are loaded, saves the position and filter,
    ''' locates the same key among the loaded rows, removes and accepts that row, and restores the
    ''' position and filter so the in-memory rows match the delete.
    ''' </summary>
    Public Sub Delete(ByVal objCCorrrentePagamentoEletronicoInfo As CCorrentePagamentoEletronicoInfo)
        Dim objTPVBLL As New CCorrentePagamentoEletronico()

        Try
	        ValidaDELETE(objCCorrrentePagamentoEletronicoInfo.Banco_ccpe, objCCorrrentePagamentoEletronicoInfo.Conta_ccpe, objCCorrrentePagamentoEletronicoInfo.Empresa_ccpe, objCCorrrentePagamentoEletronicoInfo.Numero_ccpe)
            
            MyBase.Delete(CType(objCCorrrentePagamentoEletronicoInfo, Info))
    
            If Me.RowCount <> 0 Then
                Me.ArmazenarPosicaoEFiltro()
        
                ' A separate Info holding only the key is passed to FindByPrimaryKey for the
                ' lookup.
                Dim objCCorrrentePagamentoEletronicoInfoTemp As New CCorrentePagamentoEletronicoInfo()
                 objCCorrrentePagamentoEletronicoInfoTemp.Empresa_ccpe = objCCorrrentePagamentoEletronicoInfo.Empresa_ccpe
                 objCCorrrentePagamentoEletronicoInfoTemp.Banco_ccpe = objCCorrrentePagamentoEletronicoInfo.Banco_ccpe
                 objCCorrrentePagamentoEletronicoInfoTemp.Conta_ccpe = objCCorrrentePagamentoEletronicoInfo.Conta_ccpe
                 objCCorrrentePagamentoEletronicoInfoTemp.Numero_ccpe = objCCorrrentePagamentoEletronicoInfo.Numero_ccpe
                Me.FindByPrimaryKey(objCCorrrentePagamentoEletronicoInfoTemp)
        
                ' If the key is not among the loaded rows, only the position and filter are
                ' restored.
                If Not Me.DefaultView.EOF Then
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
    ''' When the view is at EOF or BOF, as with no rows, no fields are read. The returned
    ''' Info then keeps its default values.
    ''' </summary>
    Public Function GetInfoData() As CCorrentePagamentoEletronicoInfo
        ' Values are read from the current row through the typed properties.
        Dim objCCorrrentePagamentoEletronicoInfo As New CCorrentePagamentoEletronicoInfo()
        
        ' AndAlso skips the BOF check once EOF is already true.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objCCorrrentePagamentoEletronicoInfo.[Empresa_ccpe] = Me.[Empresa_ccpe]    
            objCCorrrentePagamentoEletronicoInfo.[Banco_ccpe] = Me.[Banco_ccpe]    
            objCCorrrentePagamentoEletronicoInfo.[Conta_ccpe] = Me.[Conta_ccpe]    
            objCCorrrentePagamentoEletronicoInfo.[Numero_ccpe] = Me.[Numero_ccpe]    
        End If
        
        Return  objCCorrrentePagamentoEletronicoInfo
    End Function
#End Region

End Class
