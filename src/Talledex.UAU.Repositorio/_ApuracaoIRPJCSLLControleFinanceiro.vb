' Maps one table, named by QuerySource, onto an ADO recordset entity built on SqlClientEntity. It
' loads rows with parameterised SELECT text, builds the INSERT, UPDATE and DELETE commands that
' the base class runs, and exposes each of the ten columns twice: as a typed property and as a
' string property that maps an empty string to NULL. Info objects carry row values in and out:
' AddNew, Insert and Alter validate them first, then copy them into the current row or hand them
' to the base, and GetInfoData copies the current row back out. Where, Aggregate and Joins are
' created lazily once per entity, and they register WhereParameter, AggregateParameter and
' JoinCondition objects into the entity's Query, caching one per column until a reset. The shared
' Parameters class builds an ADO parameter on every read, and CreateParameters must append
' Num_aiccf last, because the INSERT text binds its positional placeholders in collection order.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Microsoft.VisualBasic

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.FilterCriteria

Imports UAUADODB

''' <summary>
''' Declared MustInherit, so only a derived entity is ever created. All SQL execution, cursor
''' movement and field access go through the SqlClientEntity members reached through MyBase.
''' </summary>
Public MustInherit Class _ApuracaoIRPJCSLLControleFinanceiro
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource must be set before any load, command builder or where registration runs. Every
    ''' SELECT, INSERT and DELETE text, and every AddWhereParemeter call, reads the table name from
    ''' it.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "ApuracaoIRPJCSLLControleFinanceiro"
    End Sub

    ''' <summary>
    ''' Forwards to the base with no extra work. AddNew(info) below also adds rows, but it calls
    ''' MyBase.AddNew directly, so a derived override of this method is not reached from there.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' No parameters are needed, so Nothing is passed for the collection. The query returns
        ' every column of every row in QuerySource, and here the table name is not bracketed.
        Dim parameters As ListDictionary = Nothing
        
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the single row whose Num_aiccf equals the argument. CriaDeclaracaoParametros turns the
    ''' dictionary into declaration text, which is prefixed to the SELECT, and the key condition
    ''' comes from GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Overloads Function LoadByPrimaryKey( _
        ByVal Num_aiccf As Integer) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""

        ' The dictionary key is a Parameter built by the Parameters class, named @Num_aiccf and
        ' typed Int. The argument becomes its value when the declaration text is produced from the
        ' dictionary.
        parameters.Add(_ApuracaoIRPJCSLLControleFinanceiro.Parameters.Num_aiccf, Num_aiccf)

        Dim sqlDeclaration As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' wherePrimaryKey is still empty at this point, so this text ends at "WHERE ". The
        ' predicate is read on the next line and appended inside the LoadFromSql call, so the
        ' final command is the declaration, then the SELECT, then the key condition.
        sqlDeclaration += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlDeclaration + wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Column-name object for COM callers. It stays Nothing until the first ColumnNamesCOM call and
    ''' is reused after that.
    ''' </summary>
    Private cp As _ApuracaoIRPJCSLLControleFinanceiro.ApuracaoIRPJCSLLControleFinanceiroColumnNames

    ''' <summary>
    ''' COM clients cannot reach the shared constants in ColumnNames, so they read the same names
    ''' through this instance. Every call after the first returns the same object.
    ''' </summary>
    Public Function ColumnNamesCOM() As _ApuracaoIRPJCSLLControleFinanceiro.ApuracaoIRPJCSLLControleFinanceiroColumnNames
        If cp Is Nothing Then
            cp = New _ApuracaoIRPJCSLLControleFinanceiro.ApuracaoIRPJCSLLControleFinanceiroColumnNames()
        End If
        Return cp
    End Function


#Region "Where Clause"

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read rather than storing a result. For that
    ''' reason, code that only needs a parameter's name, as GetInsertCommand does, compares against
    ''' the Name of a fresh read.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters
        Public Shared ReadOnly Property Num_aiccf() As Parameter
            Get
                ' Integer, SmallInt and TinyInt parameters pass 0 as the last value. Only the
                ' VarChar column Conta_aiccf passes a length, 20.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_aiccf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumAicv_aiccf() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAicv_aiccf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_aiccf() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_aiccf", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Banco_aiccf() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Banco_aiccf", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Conta_aiccf() As Parameter
            Get
                ' Conta_aiccf is the one text column. Its length of 20 matches the string
                ' property's type, and ValidaDadosNotNull refuses Nothing for it.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Conta_aiccf", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property NumEs_aiccf() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumEs_aiccf", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EntSaiEs_aiccf() As Parameter
            Get
                ' TinyInt on the database side matches the Byte type of EntSaiEs_aiccf, so values
                ' lie from 0 to 255.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EntSaiEs_aiccf", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValRecFinanceira_aiccf() As Parameter
            Get
                ' The three double columns use the overload that takes an ADO DataTypeEnum in
                ' place of a SqlDbType, plus the extra values 18 and CShort(2).
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValRecFinanceira_aiccf", UAUADODB.DataTypeEnum.adDouble, 18, CShort(2))
            End Get
        End Property

        Public Shared ReadOnly Property ValOutrasReceitas_aiccf() As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValOutrasReceitas_aiccf", UAUADODB.DataTypeEnum.adDouble, 18, CShort(2))
            End Get
        End Property

        Public Shared ReadOnly Property ValEstorno_aiccf() As Parameter
            Get
                ' ValEstorno_aiccf passes 6 as its last value, where the other two double columns
                ' pass 2.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValEstorno_aiccf", UAUADODB.DataTypeEnum.adDouble, 18, CShort(6))
            End Get
        End Property

    End Class

#End Region	

#Region "ColumnNames"

    ''' <summary>
    ''' Holds the same names as ColumnNames, but as instance properties, so the class can be exposed
    ''' through ComClass. The two classes must be kept in step when a column is renamed or added.
    ''' </summary>
    <ComClass()> _
    Public Class ApuracaoIRPJCSLLControleFinanceiroColumnNames

        Public ReadOnly Property Num_aiccf() As String
            Get
                Return "Num_aiccf"
            End Get
        End Property

        Public ReadOnly Property NumAicv_aiccf() As String
            Get
                Return "NumAicv_aiccf"
            End Get
        End Property

        Public ReadOnly Property Empresa_aiccf() As String
            Get
                Return "Empresa_aiccf"
            End Get
        End Property

        Public ReadOnly Property Banco_aiccf() As String
            Get
                Return "Banco_aiccf"
            End Get
        End Property

        Public ReadOnly Property Conta_aiccf() As String
            Get
                Return "Conta_aiccf"
            End Get
        End Property

        Public ReadOnly Property NumEs_aiccf() As String
            Get
                Return "NumEs_aiccf"
            End Get
        End Property

        Public ReadOnly Property EntSaiEs_aiccf() As String
            Get
                Return "EntSaiEs_aiccf"
            End Get
        End Property

        Public ReadOnly Property ValRecFinanceira_aiccf() As String
            Get
                Return "ValRecFinanceira_aiccf"
            End Get
        End Property

        Public ReadOnly Property ValOutrasReceitas_aiccf() As String
            Get
                Return "ValOutrasReceitas_aiccf"
            End Get
        End Property

        Public ReadOnly Property ValEstorno_aiccf() As String
            Get
                Return "ValEstorno_aiccf"
            End Get
        End Property

    End Class

    <ComVisible(False)> Public Class ColumnNames
        Public Const Num_aiccf As String = "Num_aiccf"
        Public Const NumAicv_aiccf As String = "NumAicv_aiccf"
        Public Const Empresa_aiccf As String = "Empresa_aiccf"
        Public Const Banco_aiccf As String = "Banco_aiccf"
        Public Const Conta_aiccf As String = "Conta_aiccf"
        Public Const NumEs_aiccf As String = "NumEs_aiccf"
        Public Const EntSaiEs_aiccf As String = "EntSaiEs_aiccf"
        Public Const ValRecFinanceira_aiccf As String = "ValRecFinanceira_aiccf"
        Public Const ValOutrasReceitas_aiccf As String = "ValOutrasReceitas_aiccf"
        Public Const ValEstorno_aiccf As String = "ValEstorno_aiccf"
    End Class	
#End Region

    ''' <summary>
    ''' Stays Nothing until the Where property is first read. After that, the same clause keeps its
    ''' cached per-column parameters for the life of the entity.
    ''' </summary>
    Private _whereClause As _ApuracaoIRPJCSLLControleFinanceiro.WhereClause = Nothing

    ''' <summary>
    ''' Returns one WhereClause per entity, tied to this entity through the constructor argument.
    ''' The clause registers its conditions into this entity's Query.
    ''' </summary>
    Public ReadOnly Property Where() As _ApuracaoIRPJCSLLControleFinanceiro.WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New _ApuracaoIRPJCSLLControleFinanceiro.WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created on first read of Aggregate, as with the where clause, and then reused.
    ''' </summary>
    Private _aggregateClause As _ApuracaoIRPJCSLLControleFinanceiro.AggregateClause = Nothing

    ''' <summary>
    ''' One AggregateClause per entity. Its column properties add aggregate parameters into this
    ''' entity's Query.
    ''' </summary>
    Public ReadOnly Property Aggregate() As _ApuracaoIRPJCSLLControleFinanceiro.AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New _ApuracaoIRPJCSLLControleFinanceiro.AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Built with the entity, so GetField always receives a MyFields instance. Each slot starts as
    ''' Nothing.
    ''' </summary>
    Private fields As _ApuracaoIRPJCSLLControleFinanceiro.MyFields = New _ApuracaoIRPJCSLLControleFinanceiro.MyFields()
    ''' <summary>
    ''' Builds the INSERT for the current row: every column except Num_aiccf is listed, and the
    ''' generated identity is read back into the Num_aiccf parameter in the same command.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        Dim sbCol As StringBuilder = New StringBuilder()
        Dim sbValues As StringBuilder = New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Appends all ten parameters, the nine data columns first and Num_aiccf last, in the order
        ' set by CreateParameters.
        Me.CreateParameters(cmd)


        Dim i As UAUADODB.Parameter
        For Each i In cmd.Parameters

            ' Num_aiccf is left out of the column and value lists because GetIdentityField names
            ' it as the identity column. The match is by name, since each Parameters read yields a
            ' new object.
            If (i.Name = _ApuracaoIRPJCSLLControleFinanceiro.Parameters.Num_aiccf.Name) Then
                Continue For
            End If

            sbCol.Append("[")
            ' The column name is the parameter name with the @ removed, so @Conta_aiccf gives
            ' [Conta_aiccf],.
            sbCol.Append(i.Name.Replace("@", ""))
            sbCol.Append("],")

            ' Adds one positional marker per column. With nine data columns this yields
            ' "?,?,?,?,?,?,?,?,?," before trimming.
            sbValues.Append("?,")
        Next

        Dim p As UAUADODB.Parameter = New UAUADODB.ParameterClass()

        ' Finds the Num_aiccf parameter already in the command by name and turns it into an output
        ' parameter. The value selected at the end of the statement then comes back through it.
        p = cmd.Parameters(_ApuracaoIRPJCSLLControleFinanceiro.Parameters.Num_aiccf.Name)
        p.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma from both lists. The final ? binds to
        ' Num_aiccf because ADO matches positional markers to parameters in collection order, and
        ' Num_aiccf is the tenth parameter, after the nine inputs. SCOPE_IDENTITY returns the
        ' identity generated in the same scope, so it is the one from this INSERT.
        cmd.CommandText = _
          String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
        New Object() {Me.QuerySource, sbCol.ToString(0, sbCol.Length - 1), sbValues.ToString(0, sbValues.Length - 1), "?"})
        Return cmd
    End Function

    ''' <summary>
    ''' The update uses the same ten parameters as the insert. The base builds the statement text
    ''' from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' GetSQLUpdate receives the parameters in the order CreateParameters gave them. Changing
        ' that order changes what the base sees.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is added. As in LoadByPrimaryKey, the declaration text from
    ''' CriaDeclaracaoParametros comes before the DELETE, and the predicate comes from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim whereSql As System.Text.StringBuilder = New StringBuilder()

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_ApuracaoIRPJCSLLControleFinanceiro.Parameters.Num_aiccf)

        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The order matters: GetInsertCommand needs Num_aiccf to be the last parameter for its
    ''' trailing SELECT marker. A new column's parameter must therefore be appended before it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_ApuracaoIRPJCSLLControleFinanceiro.Parameters.NumAicv_aiccf)

        cmd.Parameters.Append(_ApuracaoIRPJCSLLControleFinanceiro.Parameters.Empresa_aiccf)

        cmd.Parameters.Append(_ApuracaoIRPJCSLLControleFinanceiro.Parameters.Banco_aiccf)

        cmd.Parameters.Append(_ApuracaoIRPJCSLLControleFinanceiro.Parameters.Conta_aiccf)

        cmd.Parameters.Append(_ApuracaoIRPJCSLLControleFinanceiro.Parameters.NumEs_aiccf)

        cmd.Parameters.Append(_ApuracaoIRPJCSLLControleFinanceiro.Parameters.EntSaiEs_aiccf)

        cmd.Parameters.Append(_ApuracaoIRPJCSLLControleFinanceiro.Parameters.ValRecFinanceira_aiccf)

        cmd.Parameters.Append(_ApuracaoIRPJCSLLControleFinanceiro.Parameters.ValOutrasReceitas_aiccf)

        cmd.Parameters.Append(_ApuracaoIRPJCSLLControleFinanceiro.Parameters.ValEstorno_aiccf)

        ' Must stay last; the final ? of the INSERT text binds to the tenth parameter.
        cmd.Parameters.Append(_ApuracaoIRPJCSLLControleFinanceiro.Parameters.Num_aiccf)

    End Sub

    ''' <summary>
    ''' New String(0) creates a one-element array, so the key is the single column Num_aiccf.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String(0) {"Num_aiccf"}
    End Function

    ''' <summary>
    ''' Names the column that GetInsertCommand leaves out of the INSERT and fills from
    ''' SCOPE_IDENTITY.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_aiccf"
    End Function

#Region "Entity Traverse"

    Public Sub Item(ByVal Index As Integer)
        ' An Index at or beyond RowCount steps forward RowCount - 1 times from the start.
        ' This takes the cursor to the last row rather than raising an error.
        If (Index >= MyBase.RowCount) Then

            Dim Qtde As Integer

            MyBase.Rewind()

            ' With RowCount 0 this loop runs from 0 to -2 and does nothing, so the cursor only
            ' rewinds. With RowCount 4 it moves three times and ends on the fourth row.
            For Qtde = 0 To (MyBase.RowCount - 2)
                MyBase.MoveNext()
            Next

            Exit Sub
        End If

        ' Zero or a negative Index both leave the cursor on the first row.
        If (Index <= 0) Then
            MyBase.Rewind()
            Exit Sub
        End If

        ' For 0 < Index < RowCount, the cursor moves Index times from the first row. With RowCount
        ' 5 and Index 2 it moves twice and ends on the third row, zero-based index 2.
        MyBase.Rewind()

        Dim i As Integer

        For i = 0 To (Index - 1)
            MyBase.MoveNext()
        Next
    End Sub

#End Region


#Region "Joins"

    ''' <summary>
    ''' Stays Nothing until Joins is read. Its creation is what registers the join list with the
    ''' Query.
    ''' </summary>
    Private _joins As _ApuracaoIRPJCSLLControleFinanceiro.JoinsProxy = Nothing

    ''' <summary>
    ''' On the first read the proxy is created and handed to Query.SetJoins, so joins added through
    ''' it are the ones the query uses. Later reads return the same proxy without registering it
    ''' again.
    ''' </summary>
    Public ReadOnly Property Joins() As _ApuracaoIRPJCSLLControleFinanceiro.JoinsProxy
        Get
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(CType(_joins, Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter))
            End If

            Return _joins
        End Get
    End Property

#End Region

    ''' <summary>
    ''' One ADO Field slot per column. Every typed property passes its slot, together with the
    ''' column name, to GetField to reach the value in the current row.
    ''' </summary>
    Private Class MyFields

        Public Property Num_aiccf() As UAUADODB.Field
        Public Property NumAicv_aiccf() As UAUADODB.Field
        Public Property Empresa_aiccf() As UAUADODB.Field
        Public Property Banco_aiccf() As UAUADODB.Field
        Public Property Conta_aiccf() As UAUADODB.Field
        Public Property NumEs_aiccf() As UAUADODB.Field
        Public Property EntSaiEs_aiccf() As UAUADODB.Field
        Public Property ValRecFinanceira_aiccf() As UAUADODB.Field
        Public Property ValOutrasReceitas_aiccf() As UAUADODB.Field
        Public Property ValEstorno_aiccf() As UAUADODB.Field

    End Class

#Region "Valida dados"

    ''' <summary>
    ''' Validation entry point shared by AddNew, Insert and Alter. Any exception from the checks is
    ''' rethrown with a bare Throw, which keeps its original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objApuracaoIRPJCSLLControleFinanceiroInfo As Talledex.UAU.Repositorio.ApuracaoIRPJCSLLControleFinanceiroInfo)
        Try
            'Valida Colunas que não aceitam nulos
            ValidaDadosNotNull(objApuracaoIRPJCSLLControleFinanceiroInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_aiccf As Integer)

    End Sub

    ''' <summary>
    ''' Collects the names of required values that are still Nothing in the info, each followed by a
    ''' comma, and raises one exception naming all of them. Only Conta_aiccf is checked. An info
    ''' with Conta_aiccf Nothing raises with campos "Conta_aiccf,", while an empty string is not
    ''' Nothing and passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objApuracaoIRPJCSLLControleFinanceiroInfo As Talledex.UAU.Repositorio.ApuracaoIRPJCSLLControleFinanceiroInfo)
        Dim campos As String = ""
        Try
            'Verifica se todas colunas que não aceitam nulo foram carregadas
            If (objApuracaoIRPJCSLLControleFinanceiroInfo.Conta_aiccf Is Nothing) Then
                campos = campos & "Conta_aiccf" & ","
            End If

            'Lança uma excessao com a lista de campos que nao foram carregados
            If (campos <> "") Then
                ' campos reaches the exception as the second argument with its trailing comma
                ' kept. The first argument is an empty string.
                Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Validation runs before any row is touched, so a rejected info leaves the recordset
    ''' unchanged. When rows are loaded, a row with the same key is overwritten in place, and a new
    ''' row is appended only when none is found. Num_aiccf is never copied into the row, since
    ''' GetIdentityField names it as the identity column.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objApuracaoIRPJCSLLControleFinanceiroInfo As Talledex.UAU.Repositorio.ApuracaoIRPJCSLLControleFinanceiroInfo)
        Try
            'VALIDACAO
            ValidaDados(objApuracaoIRPJCSLLControleFinanceiroInfo)

            'INICIO
            If (MyBase.RowCount <> 0) Then
                ' Moves the cursor to the row matching the info's key, if there is one. A match
                ' found here is updated by the assignments below rather than duplicated.
                Me.FindByPrimaryKey(objApuracaoIRPJCSLLControleFinanceiroInfo)
                If (Me.DefaultView.EOF = True) Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded there is nothing to search, so a new row is always added.
                MyBase.AddNew()
            End If

            'FIM
            Me.NumAicv_aiccf = objApuracaoIRPJCSLLControleFinanceiroInfo.NumAicv_aiccf

            ' Each assignment writes to whichever row is current after the steps above: either the
            ' found row or the one just added.
            Me.Empresa_aiccf = objApuracaoIRPJCSLLControleFinanceiroInfo.Empresa_aiccf

            Me.Banco_aiccf = objApuracaoIRPJCSLLControleFinanceiroInfo.Banco_aiccf

            Me.Conta_aiccf = objApuracaoIRPJCSLLControleFinanceiroInfo.Conta_aiccf

            Me.NumEs_aiccf = objApuracaoIRPJCSLLControleFinanceiroInfo.NumEs_aiccf

            Me.EntSaiEs_aiccf = objApuracaoIRPJCSLLControleFinanceiroInfo.EntSaiEs_aiccf

            Me.ValRecFinanceira_aiccf = objApuracaoIRPJCSLLControleFinanceiroInfo.ValRecFinanceira_aiccf

            Me.ValOutrasReceitas_aiccf = objApuracaoIRPJCSLLControleFinanceiroInfo.ValOutrasReceitas_aiccf

            Me.ValEstorno_aiccf = objApuracaoIRPJCSLLControleFinanceiroInfo.ValEstorno_aiccf

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info, hands it to the base insert, and returns the info's Num_aiccf as it
    ''' stands after that call. The result is whatever value the info holds once MyBase.Insert
    ''' returns.
    ''' </summary>
    Public Function Insert(ByVal objApuracaoIRPJCSLLControleFinanceiroInfo As Talledex.UAU.Repositorio.ApuracaoIRPJCSLLControleFinanceiroInfo) As Integer
        Try
            'VALIDACAO
            ValidaDados(objApuracaoIRPJCSLLControleFinanceiroInfo)

            'INICIO
            MyBase.Insert(objApuracaoIRPJCSLLControleFinanceiroInfo)

            'FIM
            Return objApuracaoIRPJCSLLControleFinanceiroInfo.Num_aiccf
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The same validation runs before the base update, so an info with Conta_aiccf Nothing never
    ''' reaches the database.
    ''' </summary>
    Public Sub Alter(ByVal objApuracaoIRPJCSLLControleFinanceiroInfo As Talledex.UAU.Repositorio.ApuracaoIRPJCSLLControleFinanceiroInfo)
        Try
            'VALIDACAO
            ValidaDados(objApuracaoIRPJCSLLControleFinanceiroInfo)

            'INICIO
            MyBase.Alter(objApuracaoIRPJCSLLControleFinanceiroInfo)

            'FIM
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in an otherwise empty info so both overloads share one path. Only Num_aiccf
    ''' matters, because GetDeleteCommand and the local lookup use the key alone.
    ''' </summary>
    Public Sub Delete(ByVal Num_aiccf As Integer)
        Try
            'VALIDA DELETE
            ValidaDELETE(Num_aiccf)

            'INICIO
            Dim objApuracaoIRPJCSLLControleFinanceiroInfo As ApuracaoIRPJCSLLControleFinanceiroInfo = New ApuracaoIRPJCSLLControleFinanceiroInfo()

            objApuracaoIRPJCSLLControleFinanceiroInfo.Num_aiccf = Num_aiccf
            'FIM
            Me.Delete(objApuracaoIRPJCSLLControleFinanceiroInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Deletes through the base first, then removes the same row from the loaded recordset, so the
    ''' in-memory rows match the table without a reload.
    ''' </summary>
    Public Sub Delete(ByVal objApuracaoIRPJCSLLControleFinanceiroInfo As Talledex.UAU.Repositorio.ApuracaoIRPJCSLLControleFinanceiroInfo)
        Dim objApuracaoIRPJCSLLControleFinanceiro As ApuracaoIRPJCSLLControleFinanceiro = New ApuracaoIRPJCSLLControleFinanceiro()
        Try
            'VALIDA DELETE
            ValidaDELETE(objApuracaoIRPJCSLLControleFinanceiroInfo.Num_aiccf)

            MyBase.Delete(objApuracaoIRPJCSLLControleFinanceiroInfo)

            'inicio
            If Me.RowCount <> 0 Then
                ' Saves the cursor position and filter, because FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro puts them back after the local removal.
                Me.ArmazenarPosicaoEFiltro()

                ' The search uses a fresh info that holds only the key, so the other fields of the
                ' caller's info play no part in it.
                Dim info As ApuracaoIRPJCSLLControleFinanceiroInfo = New ApuracaoIRPJCSLLControleFinanceiroInfo()
                info.Num_aiccf = objApuracaoIRPJCSLLControleFinanceiroInfo.Num_aiccf
                Me.FindByPrimaryKey(info)
                ' If the row is not among the loaded rows, EOF is True and nothing is removed
                ' locally.
                If Me.DefaultView.EOF = False Then
                    ' Both this call and AcceptChanges pass adAffectCurrent, so they act on the
                    ' current row only and leave other rows' pending edits alone.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
            'fim
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new info from the current row, so callers can read values without going through the
    ''' recordset. Passing the result to Alter or Delete round-trips the same row.
    ''' </summary>
    Public Function GetInfoData() As Talledex.UAU.Repositorio.ApuracaoIRPJCSLLControleFinanceiroInfo

        Dim objApuracaoIRPJCSLLControleFinanceiroInfo As Talledex.UAU.Repositorio.ApuracaoIRPJCSLLControleFinanceiroInfo = New Talledex.UAU.Repositorio.ApuracaoIRPJCSLLControleFinanceiroInfo()

        ' With no current row, BOF or EOF is True, and the info is returned with every
        ' field at its default value: 0 for numbers and Nothing for Conta_aiccf.
        If ((Me.DefaultView.EOF = False) AndAlso (Me.DefaultView.BOF = False)) Then

            ' Unlike AddNew, this copies Num_aiccf, so the info carries the key that Delete(info)
            ' needs.
            objApuracaoIRPJCSLLControleFinanceiroInfo.Num_aiccf = Me.Num_aiccf

            objApuracaoIRPJCSLLControleFinanceiroInfo.NumAicv_aiccf = Me.NumAicv_aiccf

            objApuracaoIRPJCSLLControleFinanceiroInfo.Empresa_aiccf = Me.Empresa_aiccf

            objApuracaoIRPJCSLLControleFinanceiroInfo.Banco_aiccf = Me.Banco_aiccf

            objApuracaoIRPJCSLLControleFinanceiroInfo.Conta_aiccf = Me.Conta_aiccf

            objApuracaoIRPJCSLLControleFinanceiroInfo.NumEs_aiccf = Me.NumEs_aiccf

            objApuracaoIRPJCSLLControleFinanceiroInfo.EntSaiEs_aiccf = Me.EntSaiEs_aiccf

            objApuracaoIRPJCSLLControleFinanceiroInfo.ValRecFinanceira_aiccf = Me.ValRecFinanceira_aiccf

            objApuracaoIRPJCSLLControleFinanceiroInfo.ValOutrasReceitas_aiccf = Me.ValOutrasReceitas_aiccf

            objApuracaoIRPJCSLLControleFinanceiroInfo.ValEstorno_aiccf = Me.ValEstorno_aiccf

        End If

        Return objApuracaoIRPJCSLLControleFinanceiroInfo
    End Function

    ''' <summary>
    ''' Typed view of the current row's Num_aiccf. The value is read and written through the base's
    ''' Integer conversions on the Field that GetField returns.
    ''' </summary>
    Public Overridable Property Num_aiccf() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_aiccf, "Num_aiccf"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_aiccf, "Num_aiccf"), Value)
        End Set
    End Property


    Public Overridable Property NumAicv_aiccf() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumAicv_aiccf, "NumAicv_aiccf"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumAicv_aiccf, "NumAicv_aiccf"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Short matches the SmallInt parameters of Empresa_aiccf and Banco_aiccf, so a value outside
    ''' the Short range cannot be assigned here.
    ''' </summary>
    Public Overridable Property Empresa_aiccf() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_aiccf, "Empresa_aiccf"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_aiccf, "Empresa_aiccf"), Value)
        End Set
    End Property


    Public Overridable Property Banco_aiccf() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Banco_aiccf, "Banco_aiccf"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Banco_aiccf, "Banco_aiccf"), Value)
        End Set
    End Property


    ''' <summary>
    ''' String column backed by the VarChar(20) parameter. Note that ValidaDadosNotNull refuses an
    ''' info whose Conta_aiccf is Nothing.
    ''' </summary>
    Public Overridable Property Conta_aiccf() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Conta_aiccf, "Conta_aiccf"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Conta_aiccf, "Conta_aiccf"), Value)
        End Set
    End Property


    Public Overridable Property NumEs_aiccf() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumEs_aiccf, "NumEs_aiccf"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumEs_aiccf, "NumEs_aiccf"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Byte matches the TinyInt parameter, so values lie from 0 to 255.
    ''' </summary>
    Public Overridable Property EntSaiEs_aiccf() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.EntSaiEs_aiccf, "EntSaiEs_aiccf"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.EntSaiEs_aiccf, "EntSaiEs_aiccf"), Value)
        End Set
    End Property


    ''' <summary>
    ''' The three double columns use GetDouble and SetDouble, matching their adDouble parameters.
    ''' </summary>
    Public Overridable Property ValRecFinanceira_aiccf() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValRecFinanceira_aiccf, "ValRecFinanceira_aiccf"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValRecFinanceira_aiccf, "ValRecFinanceira_aiccf"), Value)
        End Set
    End Property


    Public Overridable Property ValOutrasReceitas_aiccf() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValOutrasReceitas_aiccf, "ValOutrasReceitas_aiccf"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValOutrasReceitas_aiccf, "ValOutrasReceitas_aiccf"), Value)
        End Set
    End Property


    Public Overridable Property ValEstorno_aiccf() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValEstorno_aiccf, "ValEstorno_aiccf"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValEstorno_aiccf, "ValEstorno_aiccf"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String form of Num_aiccf for text binding. A NULL column reads as String.Empty, and
    ''' assigning String.Empty stores NULL rather than 0. Any other string is converted by
    ''' SetIntegerAsString and written through the typed property, so "42" stores 42.
    ''' </summary>
    Public Overridable Property s_Num_aiccf() As String
        Get
            If Me.IsColumnNull("Num_aiccf") = True Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_aiccf, "Num_aiccf"))
        End Get
        Set(ByVal Value As String)
            ' Only the exact empty string maps to NULL; a string of spaces goes on to the
            ' conversion.
            If (String.Empty = Value) Then
                Me.SetColumnNull("Num_aiccf")
                Exit Property
            End If
            Me.Num_aiccf = MyBase.SetIntegerAsString(Value)
        End Set
    End Property


    ''' <summary>
    ''' Same NULL mapping as s_Num_aiccf, for the NumAicv_aiccf integer column.
    ''' </summary>
    Public Overridable Property s_NumAicv_aiccf() As String
        Get
            If Me.IsColumnNull("NumAicv_aiccf") = True Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAicv_aiccf, "NumAicv_aiccf"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("NumAicv_aiccf")
                Exit Property
            End If
            Me.NumAicv_aiccf = MyBase.SetIntegerAsString(Value)
        End Set
    End Property


    ''' <summary>
    ''' Same NULL mapping for the SmallInt column. The text passes through SetShortAsString before
    ''' reaching the Short setter.
    ''' </summary>
    Public Overridable Property s_Empresa_aiccf() As String
        Get
            If Me.IsColumnNull("Empresa_aiccf") = True Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_aiccf, "Empresa_aiccf"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("Empresa_aiccf")
                Exit Property
            End If
            Me.Empresa_aiccf = MyBase.SetShortAsString(Value)
        End Set
    End Property


    Public Overridable Property s_Banco_aiccf() As String
        Get
            If Me.IsColumnNull("Banco_aiccf") = True Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Banco_aiccf, "Banco_aiccf"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("Banco_aiccf")
                Exit Property
            End If
            Me.Banco_aiccf = MyBase.SetShortAsString(Value)
        End Set
    End Property


    ''' <summary>
    ''' For Conta_aiccf, assigning an empty string stores NULL, so an empty text can never be stored
    ''' as a zero-length value through this property.
    ''' </summary>
    Public Overridable Property s_Conta_aiccf() As String
        Get
            If Me.IsColumnNull("Conta_aiccf") = True Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Conta_aiccf, "Conta_aiccf"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("Conta_aiccf")
                Exit Property
            End If
            Me.Conta_aiccf = MyBase.SetStringAsString(Value)
        End Set
    End Property


    ''' <summary>
    ''' Same NULL mapping and integer conversion as s_Num_aiccf, for NumEs_aiccf.
    ''' </summary>
    Public Overridable Property s_NumEs_aiccf() As String
        Get
            If Me.IsColumnNull("NumEs_aiccf") = True Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEs_aiccf, "NumEs_aiccf"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("NumEs_aiccf")
                Exit Property
            End If
            Me.NumEs_aiccf = MyBase.SetIntegerAsString(Value)
        End Set
    End Property


    ''' <summary>
    ''' The text passes through SetByteAsString, then the Byte setter, so it must fit in 0 to 255.
    ''' </summary>
    Public Overridable Property s_EntSaiEs_aiccf() As String
        Get
            If Me.IsColumnNull("EntSaiEs_aiccf") = True Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.EntSaiEs_aiccf, "EntSaiEs_aiccf"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("EntSaiEs_aiccf")
                Exit Property
            End If
            Me.EntSaiEs_aiccf = MyBase.SetByteAsString(Value)
        End Set
    End Property


    ''' <summary>
    ''' Double columns read back through GetDoubleAsString and convert with SetDoubleAsString. An
    ''' empty string still means NULL, not 0.
    ''' </summary>
    Public Overridable Property s_ValRecFinanceira_aiccf() As String
        Get
            If Me.IsColumnNull("ValRecFinanceira_aiccf") = True Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValRecFinanceira_aiccf, "ValRecFinanceira_aiccf"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("ValRecFinanceira_aiccf")
                Exit Property
            End If
            Me.ValRecFinanceira_aiccf = MyBase.SetDoubleAsString(Value)
        End Set
    End Property


    Public Overridable Property s_ValOutrasReceitas_aiccf() As String
        Get
            If Me.IsColumnNull("ValOutrasReceitas_aiccf") = True Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValOutrasReceitas_aiccf, "ValOutrasReceitas_aiccf"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("ValOutrasReceitas_aiccf")
                Exit Property
            End If
            Me.ValOutrasReceitas_aiccf = MyBase.SetDoubleAsString(Value)
        End Set
    End Property


    ''' <summary>
    ''' Same double mapping as the other two value columns.
    ''' </summary>
    Public Overridable Property s_ValEstorno_aiccf() As String
        Get
            If Me.IsColumnNull("ValEstorno_aiccf") = True Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValEstorno_aiccf, "ValEstorno_aiccf"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("ValEstorno_aiccf")
                Exit Property
            End If
            Me.ValEstorno_aiccf = MyBase.SetDoubleAsString(Value)
        End Set
    End Property


#Region "Where Clause"
    ''' <summary>
    ''' Builds filters on the owning entity's Query. Each column property returns a cached
    ''' WhereParameter and registers it only on first read, so reading Where.Num_aiccf twice yields
    ''' one condition. A second condition on the same column must be read through TearOff.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and kept, so every TearOff read registers into the same entity.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter
#Region "TearOff's"
        ''' <summary>
        ''' Every read of a property here creates a new WhereParameter with the EQUAL operand and
        ''' registers it. Two reads of the same property therefore add two conditions on that
        ''' column, and the returned object is the one the caller adjusts.
        ''' </summary>
        <ComVisible(False)> _
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property Num_aiccf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_aiccf, Parameters.Num_aiccf, WhereParameter.Operand.EQUAL)
                    ' Registered under the entity's QuerySource table name, with the column key
                    ' taken from ColumnNames and the parameter from Parameters.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAicv_aiccf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAicv_aiccf, Parameters.NumAicv_aiccf, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_aiccf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_aiccf, Parameters.Empresa_aiccf, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_aiccf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_aiccf, Parameters.Banco_aiccf, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_aiccf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_aiccf, Parameters.Conta_aiccf, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEs_aiccf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEs_aiccf, Parameters.NumEs_aiccf, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EntSaiEs_aiccf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EntSaiEs_aiccf, Parameters.EntSaiEs_aiccf, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValRecFinanceira_aiccf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValRecFinanceira_aiccf, Parameters.ValRecFinanceira_aiccf, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValOutrasReceitas_aiccf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValOutrasReceitas_aiccf, Parameters.ValOutrasReceitas_aiccf, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValEstorno_aiccf() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValEstorno_aiccf, Parameters.ValEstorno_aiccf, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Cached so that repeated reads do not add duplicate conditions. Only WhereClauseReset
        ''' sets the cache back to Nothing.
        ''' </summary>
        Public ReadOnly Property Num_aiccf() As WhereParameter 
            Get
                If _Num_aiccf_W Is Nothing Then
                    _Num_aiccf_W = TearOff.Num_aiccf
                End If
                Return _Num_aiccf_W
            End Get
        End Property

        Public ReadOnly Property NumAicv_aiccf() As WhereParameter 
            Get
                If _NumAicv_aiccf_W Is Nothing Then
                    _NumAicv_aiccf_W = TearOff.NumAicv_aiccf
                End If
                Return _NumAicv_aiccf_W
            End Get
        End Property

        Public ReadOnly Property Empresa_aiccf() As WhereParameter 
            Get
                If _Empresa_aiccf_W Is Nothing Then
                    _Empresa_aiccf_W = TearOff.Empresa_aiccf
                End If
                Return _Empresa_aiccf_W
            End Get
        End Property

        Public ReadOnly Property Banco_aiccf() As WhereParameter 
            Get
                If _Banco_aiccf_W Is Nothing Then
                    _Banco_aiccf_W = TearOff.Banco_aiccf
                End If
                Return _Banco_aiccf_W
            End Get
        End Property

        Public ReadOnly Property Conta_aiccf() As WhereParameter 
            Get
                If _Conta_aiccf_W Is Nothing Then
                    _Conta_aiccf_W = TearOff.Conta_aiccf
                End If
                Return _Conta_aiccf_W
            End Get
        End Property

        Public ReadOnly Property NumEs_aiccf() As WhereParameter 
            Get
                If _NumEs_aiccf_W Is Nothing Then
                    _NumEs_aiccf_W = TearOff.NumEs_aiccf
                End If
                Return _NumEs_aiccf_W
            End Get
        End Property

        Public ReadOnly Property EntSaiEs_aiccf() As WhereParameter 
            Get
                If _EntSaiEs_aiccf_W Is Nothing Then
                    _EntSaiEs_aiccf_W = TearOff.EntSaiEs_aiccf
                End If
                Return _EntSaiEs_aiccf_W
            End Get
        End Property

        Public ReadOnly Property ValRecFinanceira_aiccf() As WhereParameter 
            Get
                If _ValRecFinanceira_aiccf_W Is Nothing Then
                    _ValRecFinanceira_aiccf_W = TearOff.ValRecFinanceira_aiccf
                End If
                Return _ValRecFinanceira_aiccf_W
            End Get
        End Property

        Public ReadOnly Property ValOutrasReceitas_aiccf() As WhereParameter 
            Get
                If _ValOutrasReceitas_aiccf_W Is Nothing Then
                    _ValOutrasReceitas_aiccf_W = TearOff.ValOutrasReceitas_aiccf
                End If
                Return _ValOutrasReceitas_aiccf_W
            End Get
        End Property

        Public ReadOnly Property ValEstorno_aiccf() As WhereParameter 
            Get
                If _ValEstorno_aiccf_W Is Nothing Then
                    _ValEstorno_aiccf_W = TearOff.ValEstorno_aiccf
                End If
                Return _ValEstorno_aiccf_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes them from the Query together. Clearing only the
        ''' cache would leave the old conditions in the query, and flushing only would leave the
        ''' properties returning parameters the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Num_aiccf_W = Nothing
        _NumAicv_aiccf_W = Nothing
        _Empresa_aiccf_W = Nothing
        _Banco_aiccf_W = Nothing
        _Conta_aiccf_W = Nothing
        _NumEs_aiccf_W = Nothing
        _EntSaiEs_aiccf_W = Nothing
        _ValRecFinanceira_aiccf_W = Nothing
        _ValOutrasReceitas_aiccf_W = Nothing
        _ValEstorno_aiccf_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _Num_aiccf_W As WhereParameter = Nothing
        Private _NumAicv_aiccf_W As WhereParameter = Nothing
        Private _Empresa_aiccf_W As WhereParameter = Nothing
        Private _Banco_aiccf_W As WhereParameter = Nothing
        Private _Conta_aiccf_W As WhereParameter = Nothing
        Private _NumEs_aiccf_W As WhereParameter = Nothing
        Private _EntSaiEs_aiccf_W As WhereParameter = Nothing
        Private _ValRecFinanceira_aiccf_W As WhereParameter = Nothing
        Private _ValOutrasReceitas_aiccf_W As WhereParameter = Nothing
        Private _ValEstorno_aiccf_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives every where parameter built through this clause.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Aggregate counterpart of WhereClause. The column properties cache one AggregateParameter
    ''' each, while TearOff reads add a new one every time.
    ''' </summary>
    <ComVisible(False)> _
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

        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Every read creates an AggregateParameter for the column and adds it to the entity's
        ''' Query. Unlike where parameters, no table name is passed.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property Num_aiccf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_aiccf, Parameters.Num_aiccf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAicv_aiccf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAicv_aiccf, Parameters.NumAicv_aiccf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_aiccf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_aiccf, Parameters.Empresa_aiccf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_aiccf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_aiccf, Parameters.Banco_aiccf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_aiccf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_aiccf, Parameters.Conta_aiccf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEs_aiccf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEs_aiccf, Parameters.NumEs_aiccf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EntSaiEs_aiccf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EntSaiEs_aiccf, Parameters.EntSaiEs_aiccf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValRecFinanceira_aiccf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValRecFinanceira_aiccf, Parameters.ValRecFinanceira_aiccf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValOutrasReceitas_aiccf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValOutrasReceitas_aiccf, Parameters.ValOutrasReceitas_aiccf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValEstorno_aiccf() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValEstorno_aiccf, Parameters.ValEstorno_aiccf)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Cached like the where properties, so repeated reads add only one aggregate for the
        ''' column until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_aiccf() As AggregateParameter 
            Get
                If _Num_aiccf_W Is Nothing Then
                    _Num_aiccf_W = TearOff.Num_aiccf
                End If
                Return _Num_aiccf_W
            End Get
        End Property

        Public ReadOnly Property NumAicv_aiccf() As AggregateParameter 
            Get
                If _NumAicv_aiccf_W Is Nothing Then
                    _NumAicv_aiccf_W = TearOff.NumAicv_aiccf
                End If
                Return _NumAicv_aiccf_W
            End Get
        End Property

        Public ReadOnly Property Empresa_aiccf() As AggregateParameter 
            Get
                If _Empresa_aiccf_W Is Nothing Then
                    _Empresa_aiccf_W = TearOff.Empresa_aiccf
                End If
                Return _Empresa_aiccf_W
            End Get
        End Property

        Public ReadOnly Property Banco_aiccf() As AggregateParameter 
            Get
                If _Banco_aiccf_W Is Nothing Then
                    _Banco_aiccf_W = TearOff.Banco_aiccf
                End If
                Return _Banco_aiccf_W
            End Get
        End Property

        Public ReadOnly Property Conta_aiccf() As AggregateParameter 
            Get
                If _Conta_aiccf_W Is Nothing Then
                    _Conta_aiccf_W = TearOff.Conta_aiccf
                End If
                Return _Conta_aiccf_W
            End Get
        End Property

        Public ReadOnly Property NumEs_aiccf() As AggregateParameter 
            Get
                If _NumEs_aiccf_W Is Nothing Then
                    _NumEs_aiccf_W = TearOff.NumEs_aiccf
                End If
                Return _NumEs_aiccf_W
            End Get
        End Property

        Public ReadOnly Property EntSaiEs_aiccf() As AggregateParameter 
            Get
                If _EntSaiEs_aiccf_W Is Nothing Then
                    _EntSaiEs_aiccf_W = TearOff.EntSaiEs_aiccf
                End If
                Return _EntSaiEs_aiccf_W
            End Get
        End Property

        Public ReadOnly Property ValRecFinanceira_aiccf() As AggregateParameter 
            Get
                If _ValRecFinanceira_aiccf_W Is Nothing Then
                    _ValRecFinanceira_aiccf_W = TearOff.ValRecFinanceira_aiccf
                End If
                Return _ValRecFinanceira_aiccf_W
            End Get
        End Property

        Public ReadOnly Property ValOutrasReceitas_aiccf() As AggregateParameter 
            Get
                If _ValOutrasReceitas_aiccf_W Is Nothing Then
                    _ValOutrasReceitas_aiccf_W = TearOff.ValOutrasReceitas_aiccf
                End If
                Return _ValOutrasReceitas_aiccf_W
            End Get
        End Property

        Public ReadOnly Property ValEstorno_aiccf() As AggregateParameter 
            Get
                If _ValEstorno_aiccf_W Is Nothing Then
                    _ValEstorno_aiccf_W = TearOff.ValEstorno_aiccf
                End If
                Return _ValEstorno_aiccf_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cache and flushes the Query's aggregate parameters together, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_aiccf_W = Nothing
        _NumAicv_aiccf_W = Nothing
        _Empresa_aiccf_W = Nothing
        _Banco_aiccf_W = Nothing
        _Conta_aiccf_W = Nothing
        _NumEs_aiccf_W = Nothing
        _EntSaiEs_aiccf_W = Nothing
        _ValRecFinanceira_aiccf_W = Nothing
        _ValOutrasReceitas_aiccf_W = Nothing
        _ValEstorno_aiccf_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    

        Private _Num_aiccf_W As AggregateParameter = Nothing
        Private _NumAicv_aiccf_W As AggregateParameter = Nothing
        Private _Empresa_aiccf_W As AggregateParameter = Nothing
        Private _Banco_aiccf_W As AggregateParameter = Nothing
        Private _Conta_aiccf_W As AggregateParameter = Nothing
        Private _NumEs_aiccf_W As AggregateParameter = Nothing
        Private _EntSaiEs_aiccf_W As AggregateParameter = Nothing
        Private _ValRecFinanceira_aiccf_W As AggregateParameter = Nothing
        Private _ValOutrasReceitas_aiccf_W As AggregateParameter = Nothing
        Private _ValEstorno_aiccf_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
    End Class	
#End Region	

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter taken from the proxy. JoinsProxy builds a new wrapper on every
    ''' lookup, so the _J caches last only as long as the caller keeps this instance, while the
    ''' conditions themselves live in the shared JoinParameter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause
        

        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                if (_tearOff Is Nothing) Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Adds a column of the joined table to the result; ClearResultColumn removes every column
        ''' added this way.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition of this join, including those cached in the _J fields, which
        ''' are also set back to Nothing, so the next read registers a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_aiccf_J = Nothing
            _NumAicv_aiccf_J = Nothing
            _Empresa_aiccf_J = Nothing
            _Banco_aiccf_J = Nothing
            _Conta_aiccf_J = Nothing
            _NumEs_aiccf_J = Nothing
            _EntSaiEs_aiccf_J = Nothing
            _ValRecFinanceira_aiccf_J = Nothing
            _ValOutrasReceitas_aiccf_J = Nothing
            _ValEstorno_aiccf_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the join condition for a column, creating and registering it only when the
        ''' JoinParameter has none under that name. With FromJoinClause Nothing the key is the bare
        ''' column name; otherwise it is qualified by the other join's alias.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.EQUAL) As Talledex.UAU.DAL.JoinCondition

            Dim JCondition As Talledex.UAU.DAL.JoinCondition
            Dim ColumnName As String

            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@","")
            Else
                ' With a FromJoinClause whose alias is T2 and the parameter @Banco_aiccf, the key
                ' becomes [T2].[Banco_aiccf].
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' A condition already stored under this name is returned unchanged, including its
            ' original operand.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                JCondition = _joinparameter.JoinConditions(ColumnName)
            Else
                ' New conditions are created with the given operand.
                JCondition = New Talledex.UAU.DAL.JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(JCondition)
            End If

            Return JCondition
        End Function

        Private _joinparameter As Talledex.UAU.DAL.JoinParameter

        ''' <summary>
        ''' Each property looks up its bare column name first, and creates an EQUAL condition
        ''' carrying this table's name only when none exists. Repeated reads and new JoinClause
        ''' wrappers therefore reuse one condition per column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_aiccf() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_aiccf) Then
                        where = _clause.JoinConditions(ColumnNames.Num_aiccf)
                    Else
                        ' The key is the bare column name, the same key AddJoinCondition produces
                        ' when FromJoinClause is Nothing, so the two routes share one entry for a
                        ' column.
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_aiccf,_ApuracaoIRPJCSLLControleFinanceiro.Parameters.Num_aiccf,"",WhereParameter.Operand.EQUAL, False, Nothing, "ApuracaoIRPJCSLLControleFinanceiro")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumAicv_aiccf() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumAicv_aiccf) Then
                        where = _clause.JoinConditions(ColumnNames.NumAicv_aiccf)
                    Else
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.NumAicv_aiccf,_ApuracaoIRPJCSLLControleFinanceiro.Parameters.NumAicv_aiccf,"",WhereParameter.Operand.EQUAL, False, Nothing, "ApuracaoIRPJCSLLControleFinanceiro")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_aiccf() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_aiccf) Then
                        where = _clause.JoinConditions(ColumnNames.Empresa_aiccf)
                    Else
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.Empresa_aiccf,_ApuracaoIRPJCSLLControleFinanceiro.Parameters.Empresa_aiccf,"",WhereParameter.Operand.EQUAL, False, Nothing, "ApuracaoIRPJCSLLControleFinanceiro")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Banco_aiccf() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Banco_aiccf) Then
                        where = _clause.JoinConditions(ColumnNames.Banco_aiccf)
                    Else
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.Banco_aiccf,_ApuracaoIRPJCSLLControleFinanceiro.Parameters.Banco_aiccf,"",WhereParameter.Operand.EQUAL, False, Nothing, "ApuracaoIRPJCSLLControleFinanceiro")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Conta_aiccf() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Conta_aiccf) Then
                        where = _clause.JoinConditions(ColumnNames.Conta_aiccf)
                    Else
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.Conta_aiccf,_ApuracaoIRPJCSLLControleFinanceiro.Parameters.Conta_aiccf,"",WhereParameter.Operand.EQUAL, False, Nothing, "ApuracaoIRPJCSLLControleFinanceiro")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEs_aiccf() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumEs_aiccf) Then
                        where = _clause.JoinConditions(ColumnNames.NumEs_aiccf)
                    Else
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.NumEs_aiccf,_ApuracaoIRPJCSLLControleFinanceiro.Parameters.NumEs_aiccf,"",WhereParameter.Operand.EQUAL, False, Nothing, "ApuracaoIRPJCSLLControleFinanceiro")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property EntSaiEs_aiccf() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.EntSaiEs_aiccf) Then
                        where = _clause.JoinConditions(ColumnNames.EntSaiEs_aiccf)
                    Else
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.EntSaiEs_aiccf,_ApuracaoIRPJCSLLControleFinanceiro.Parameters.EntSaiEs_aiccf,"",WhereParameter.Operand.EQUAL, False, Nothing, "ApuracaoIRPJCSLLControleFinanceiro")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ValRecFinanceira_aiccf() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValRecFinanceira_aiccf) Then
                        where = _clause.JoinConditions(ColumnNames.ValRecFinanceira_aiccf)
                    Else
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.ValRecFinanceira_aiccf,_ApuracaoIRPJCSLLControleFinanceiro.Parameters.ValRecFinanceira_aiccf,"",WhereParameter.Operand.EQUAL, False, Nothing, "ApuracaoIRPJCSLLControleFinanceiro")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ValOutrasReceitas_aiccf() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValOutrasReceitas_aiccf) Then
                        where = _clause.JoinConditions(ColumnNames.ValOutrasReceitas_aiccf)
                    Else
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.ValOutrasReceitas_aiccf,_ApuracaoIRPJCSLLControleFinanceiro.Parameters.ValOutrasReceitas_aiccf,"",WhereParameter.Operand.EQUAL, False, Nothing, "ApuracaoIRPJCSLLControleFinanceiro")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ValEstorno_aiccf() As Talledex.UAU.DAL.JoinCondition
                Get

                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValEstorno_aiccf) Then
                        where = _clause.JoinConditions(ColumnNames.ValEstorno_aiccf)
                    Else
                        where = new Talledex.UAU.DAL.JoinCondition(ColumnNames.ValEstorno_aiccf,_ApuracaoIRPJCSLLControleFinanceiro.Parameters.ValEstorno_aiccf,"",WhereParameter.Operand.EQUAL, False, Nothing, "ApuracaoIRPJCSLLControleFinanceiro")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Private _clause as Talledex.UAU.DAL.JoinParameter
        End Class

        ''' <summary>
        ''' Caches within this wrapper. TearOff would return the same stored condition anyway, so
        ''' the cache only saves the dictionary lookup.
        ''' </summary>
        Public ReadOnly Property Num_aiccf() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Num_aiccf_J Is Nothing Then
                    _Num_aiccf_J = TearOff.Num_aiccf
                End If
                Return _Num_aiccf_J
            End Get
        End Property

        Public ReadOnly Property NumAicv_aiccf() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _NumAicv_aiccf_J Is Nothing Then
                    _NumAicv_aiccf_J = TearOff.NumAicv_aiccf
                End If
                Return _NumAicv_aiccf_J
            End Get
        End Property

        Public ReadOnly Property Empresa_aiccf() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Empresa_aiccf_J Is Nothing Then
                    _Empresa_aiccf_J = TearOff.Empresa_aiccf
                End If
                Return _Empresa_aiccf_J
            End Get
        End Property

        Public ReadOnly Property Banco_aiccf() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Banco_aiccf_J Is Nothing Then
                    _Banco_aiccf_J = TearOff.Banco_aiccf
                End If
                Return _Banco_aiccf_J
            End Get
        End Property

        Public ReadOnly Property Conta_aiccf() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Conta_aiccf_J Is Nothing Then
                    _Conta_aiccf_J = TearOff.Conta_aiccf
                End If
                Return _Conta_aiccf_J
            End Get
        End Property

        Public ReadOnly Property NumEs_aiccf() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _NumEs_aiccf_J Is Nothing Then
                    _NumEs_aiccf_J = TearOff.NumEs_aiccf
                End If
                Return _NumEs_aiccf_J
            End Get
        End Property

        Public ReadOnly Property EntSaiEs_aiccf() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _EntSaiEs_aiccf_J Is Nothing Then
                    _EntSaiEs_aiccf_J = TearOff.EntSaiEs_aiccf
                End If
                Return _EntSaiEs_aiccf_J
            End Get
        End Property

        Public ReadOnly Property ValRecFinanceira_aiccf() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _ValRecFinanceira_aiccf_J Is Nothing Then
                    _ValRecFinanceira_aiccf_J = TearOff.ValRecFinanceira_aiccf
                End If
                Return _ValRecFinanceira_aiccf_J
            End Get
        End Property

        Public ReadOnly Property ValOutrasReceitas_aiccf() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _ValOutrasReceitas_aiccf_J Is Nothing Then
                    _ValOutrasReceitas_aiccf_J = TearOff.ValOutrasReceitas_aiccf
                End If
                Return _ValOutrasReceitas_aiccf_J
            End Get
        End Property

        Public ReadOnly Property ValEstorno_aiccf() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _ValEstorno_aiccf_J Is Nothing Then
                    _ValEstorno_aiccf_J = TearOff.ValEstorno_aiccf
                End If
                Return _ValEstorno_aiccf_J
            End Get
        End Property

    
        ''' <summary>
        ''' Per-wrapper caches of the conditions above. ClearJoinConditions sets them back to
        ''' Nothing together with the shared dictionary.
        ''' </summary>
        Private _Num_aiccf_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumAicv_aiccf_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Empresa_aiccf_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Banco_aiccf_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Conta_aiccf_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumEs_aiccf_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _EntSaiEs_aiccf_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValRecFinanceira_aiccf_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValOutrasReceitas_aiccf_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ValEstorno_aiccf_J As Talledex.UAU.DAL.JoinCondition = Nothing
    End Class

    ''' <summary>
    ''' Join list registered with the Query by the Joins property. It adds a typed indexer that
    ''' wraps each stored JoinParameter.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause over the stored JoinParameter on every call, or Nothing for an
        ''' unknown alias, so callers must check for Nothing before using the result.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return new JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class	
#End Region

End Class
