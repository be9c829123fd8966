' Maps the Desenvolvedores table onto a cursor-based entity built on SqlClientEntity. Typed and
' string-form properties read and write the row under the cursor, and the load methods fill the
' set from SQL text that starts with a parameter declaration prefix. Writes go through ADO
' commands returned by the overridden Get*Command methods, which all take their parameters from
' CreateParameters, with NumDes_des as the only key. The DesenvolvedoresInfo-based AddNew, Insert,
' Alter and Delete check required columns first, and Delete also removes the matching row from the
' loaded set while keeping the cursor position. Nested clause classes add where, aggregate and
' join conditions per column to the entity's Query, and their objects are cached until the
' matching reset clears them.
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Text




Imports Talledex.UAU.DAL

''' <summary>
''' Abstract class for the 'Desenvolvedores' table.
''' </summary>
Public MustInherit Class _Desenvolvedores
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource holds the table name used by LoadAll, LoadByPrimaryKey, all three command
        ' builders and every where condition, so it has to be set here, before any of them can
        ' run.
        Me.QuerySource = "Desenvolvedores"
    End Sub

    Public Overrides Sub AddNew()
        ' Only forwards to the base. The overload that takes a DesenvolvedoresInfo is the one that
        ' validates input and fills the new row.
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() as Boolean
        ' There is no filter and no parameter list, so the whole table becomes the current set.
        ' The result is whatever the base LoadFromSql reports.
        Return MyBase.LoadFromSql("SELECT * FROM " + me.QuerySource)
    End Function

    ''' <summary>
    ''' The key value travels in a ListDictionary keyed by the ADO parameter, not in the SQL text.
    ''' CriaDeclaracaoParametros turns that same dictionary into the prefix placed ahead of the
    ''' SELECT, and the dictionary is passed again to LoadFromSql together with the text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( _
                        ByVal NumDes_des As Integer) As Boolean
        
        Dim parameters As ListDictionary = New ListDictionary()
        Dim WhereSql as string  = ""
        
        parameters.Add(_Desenvolvedores.Parameters.NumDes_des, NumDes_des)
        Dim CmdDeclaracaoParametros As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' WhereSql is still empty at this point, so CmdSQL ends with " WHERE ". The key condition
        ' from GetWherePrimaryKey is appended once, in the LoadFromSql call. Assigning WhereSql
        ' before this line would put the condition into the text twice.
        Dim CmdSQL As String = CmdDeclaracaoParametros & "SELECT * FROM [" & Me.QuerySource & "]" & " WHERE " & WhereSql
        WhereSql = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(CmdSQL + WhereSql,parameters)
    End Function

    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It is made on the first call and the same instance is
    ''' returned for the rest of the entity's life.
    ''' </summary>
    Dim ow As DesenvolvedoresColumnNames
    Function ColumnNamesCOM() as DesenvolvedoresColumnNames
        If (ow is nothing) then ow = new DesenvolvedoresColumnNames
        Return ow
    End Function

    ''' <summary>
    ''' Each typed property below works on the row under the cursor. It hands the matching slot from
    ''' fields, together with the column name, to the base GetField, then converts through the base
    ''' Get/Set helper for that type.
    ''' </summary>
    Public Overridable Property NumDes_des As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumDes_des, "NumDes_des"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumDes_des, "NumDes_des"), value)
        End Set
    End Property

    Public Overridable Property Chave_des As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Chave_des, "Chave_des"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Chave_des, "Chave_des"), value)
        End Set
    End Property

    Public Overridable Property DataCad_des As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_des, "DataCad_des"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_des, "DataCad_des"), value)
        End Set
    End Property

    Public Overridable Property Nome_des As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Nome_des, "Nome_des"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Nome_des, "Nome_des"), value)
        End Set
    End Property

    Public Overridable Property NumVerAPI_des As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.NumVerAPI_des, "NumVerAPI_des"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.NumVerAPI_des, "NumVerAPI_des"), value)
        End Set
    End Property


    ''' <summary>
    ''' The s_ properties map a database null to String.Empty in both directions. Reading a null
    ''' column yields "", and assigning "" marks the column null instead of storing a value. Any
    ''' other text is converted by the base SetXAsString helper and stored through the typed
    ''' property. For example, assigning s_NumDes_des = "" and reading it back gives "".
    ''' </summary>
    Public Overridable Property s_NumDes_des As String
        Get
            If Me.IsColumnNull(ColumnNames.NumDes_des) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumDes_des, "NumDes_des"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumDes_des)
            Else
                Me.NumDes_des = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Chave_des As String
        Get
            If Me.IsColumnNull(ColumnNames.Chave_des) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Chave_des, "Chave_des"))
            End If
        End Get
        Set(ByVal value As String)
            ' Through this property an empty Chave_des always becomes a null column, never a
            ' stored empty string; the same holds for s_Nome_des and s_NumVerAPI_des.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Chave_des)
            Else
                Me.Chave_des = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_des As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_des) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_des, "DataCad_des"))
            End If
        End Get
        Set(ByVal value As String)
            ' Non-empty text is converted by SetDateTimeAsString and then stored through
            ' DataCad_des, so any conversion rules are those of that base helper.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataCad_des)
            Else
                Me.DataCad_des = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Nome_des As String
        Get
            If Me.IsColumnNull(ColumnNames.Nome_des) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Nome_des, "Nome_des"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Nome_des)
            Else
                Me.Nome_des = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumVerAPI_des As String
        Get
            If Me.IsColumnNull(ColumnNames.NumVerAPI_des) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NumVerAPI_des, "NumVerAPI_des"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumVerAPI_des)
            Else
                Me.NumVerAPI_des = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Made on first access and then reused. Conditions added through it keep accumulating on this
    ''' entity's Query until WhereClauseReset is called.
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
    ''' Same lazy pattern as Where. Aggregate parameters pile up on the Query until
    ''' AggregateClauseReset flushes them.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

   

    ''' <summary>
    ''' Builds a positional INSERT. Each parameter from CreateParameters adds its name, without "@",
    ''' as a bracketed column, plus one "?" placeholder. With the five parameters the text becomes
    ''' INSERT INTO [Desenvolvedores]
    ''' ([NumDes_des],[Chave_des],[DataCad_des],[Nome_des],[NumVerAPI_des]) VALUES (?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

    Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
    Dim cmdText as StringBuilder = New StringBuilder()
    Dim cmdValues as StringBuilder = New StringBuilder()
    CType(cmd,UAUADODB.Command).CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        Dim p as UAUADODB.Parameter

        For Each p In CType(cmd,UAUADODB.Command).Parameters
            cmdText.Append("[")
                cmdText.Append(p.Name.Replace("@",""))
            cmdText.Append("],")
                
            cmdValues.Append("?,")
        Next p

        ' ToString(0, Length - 1) drops the trailing comma each loop pass leaves. That needs at
        ' least one parameter, which CreateParameters always supplies.
        CType(cmd,UAUADODB.Command).CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, cmdText.ToString(0,cmdText.Length - 1), cmdValues.ToString(0,cmdValues.Length - 1))

        Return cmd
    End Function


    ''' <summary>
    ''' The SET and WHERE text comes from the base GetSQLUpdate, which receives the same five
    ''' parameters in CreateParameters order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        CType(cmd,UAUADODB.Command).CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        CType(cmd,UAUADODB.Command).CommandText = Me.GetSQLUpdate(CType(cmd,UAUADODB.Command).Parameters)
        
        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is appended. The declaration prefix from CriaDeclaracaoParametros
    ''' comes first and the DELETE with the base key condition is concatenated after it, the same
    ''' shape LoadByPrimaryKey uses for its SELECT.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim primaryKeysParameters As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        CType(cmd,UAUADODB.Command).CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CType(cmd,UAUADODB.Command).Parameters.Append(_Desenvolvedores.Parameters.NumDes_des)
        CType(cmd,UAUADODB.Command).CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        
        CType(cmd, UAUADODB.Command).CommandText += "DELETE FROM [" & Me.QuerySource & "]" & " WHERE " + Me.GetWherePrimaryKey()
        
        Return cmd
    End Function

    ''' <summary>
    ''' This order fixes the INSERT column list and the order of its "?" placeholders, and the
    ''' update command gets the same list. ADO binds "?" by position, so reordering these lines
    ''' changes which value lands in which column. Each Parameters property calls
    ''' CriaADODBAParameter again on every access.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd as UAUADODB.Command)
        cmd.Parameters.Append(_Desenvolvedores.Parameters.NumDes_des)            
        cmd.Parameters.Append(_Desenvolvedores.Parameters.Chave_des)            
        cmd.Parameters.Append(_Desenvolvedores.Parameters.DataCad_des)            
        cmd.Parameters.Append(_Desenvolvedores.Parameters.Nome_des)            
        cmd.Parameters.Append(_Desenvolvedores.Parameters.NumVerAPI_des)            
    End Sub



    ''' <summary>
    ''' NumDes_des is the single key column, matching the one parameter that GetDeleteCommand and
    ''' LoadByPrimaryKey pass.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() as String()
        return new string(){"NumDes_des"}            
    End Function

    
    ''' <summary>
    ''' This moves the cursor to a zero-based row. An Index of RowCount or more walks
    ''' RowCount - 1 steps from the start, which ends on the last row. An Index of zero or less
    ''' goes to the first row. For example, Index 2 rewinds and then moves twice, landing on the
    ''' third row.
    ''' On an empty set any non-negative Index only rewinds.
    ''' </summary>
    Sub Item(ByVal Index As int32)
        
        If Index >= RowCount Then
            Rewind
        
            Dim i As Integer

            ' The upper bound RowCount - 2 gives RowCount - 1 moves. With RowCount 1 the loop body
            ' never runs and the cursor stays on the only row.
            For i = 0 To RowCount - 2
                MoveNext()
            Next
            Return
        End If

            
        If Index <= 0 Then
            Rewind()
            Return
        End If
        
       
        Dim ind As Integer = 0
        Rewind()
            
        For ind = 0 To Index - 1
            MoveNext()
        Next
        Return
       
    End Sub

    Dim _joins as JoinsProxy = nothing
    Public ReadOnly Property Joins() as JoinsProxy
        get
            ' The proxy is created and handed to Query.SetJoins only on first access, so the Query
            ' always holds the same JoinsProxy this property returns.
            If (_joins is Nothing) Then 
                _joins = New JoinsProxy
                    Me.Query.SetJoins(_joins)
            End If
            Return _joins
        end get
    End Property

    
    ''' <summary>
    ''' Only the required-column check runs. The Catch rethrows with a bare Throw, which keeps the
    ''' original exception and its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objDesenvolvedoresInfo As DesenvolvedoresInfo)
        Try
            ValidaDadosNotNull(objDesenvolvedoresInfo)
        Catch ex as Exception
            Throw
        End Try
    End Sub

    
    ''' <summary>
    ''' Called with the key before every delete; whatever it throws stops the delete before the base
    ''' Delete runs.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal NumDes_des As int32)
    End Sub

   
    ''' <summary>
    ''' Collects every missing required column before throwing, so a single
    ''' ExceptionValoresInvalidos names them all. For example, with Chave_des and Nome_des both
    ''' Nothing, the list is "Chave_des,Nome_des," with the trailing comma kept. NumDes_des and
    ''' NumVerAPI_des are not checked, and a string counts as missing only when it is Nothing, so ""
    ''' passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objDesenvolvedoresInfo As DesenvolvedoresInfo)
        Dim MensagemColunas As String = ""
        Try    
            If objDesenvolvedoresInfo.Chave_des Is Nothing Then
                MensagemColunas += "Chave_des,"
            End If
            ' DataCad_des counts as missing when it equals the date that CDate produces from this
            ' midnight-only string.
            If objDesenvolvedoresInfo.DataCad_des = CDate("#12:00:00 AM#") Then
                MensagemColunas += "DataCad_des,"
            End If
            If objDesenvolvedoresInfo.Nome_des Is Nothing Then
                MensagemColunas += "Nome_des,"
            End If
            If MensagemColunas <> "" Then
                Throw New ExceptionValoresInvalidos("", MensagemColunas)
            End If                
        Catch ex as Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub AddNew(ByVal objDesenvolvedoresInfo As DesenvolvedoresInfo)
        Try
            ValidaDados(objDesenvolvedoresInfo)
            ' With rows loaded, FindByPrimaryKey moves the cursor to the row with the same
            ' NumDes_des. A new row is added only when that search ends at EOF; otherwise the
            ' assignments below overwrite the found row. With no rows loaded there is no search,
            ' and a row is always added.
            If Not Me.RowCount = 0 Then
                Me.FindByPrimaryKey(objDesenvolvedoresInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()    
            End If
            Me.NumDes_des = objDesenvolvedoresInfo.NumDes_des            
            Me.Chave_des = objDesenvolvedoresInfo.Chave_des            
            Me.DataCad_des = objDesenvolvedoresInfo.DataCad_des            
            Me.Nome_des = objDesenvolvedoresInfo.Nome_des            
            ' NumVerAPI_des is the only column whose null state is carried over. A null there
            ' stays null instead of being assigned a value, while the other four columns are
            ' always assigned.
            If (objDesenvolvedoresInfo.IsColumnNull(objDesenvolvedoresInfo.ColumnNames.NumVerAPI_des))  Then
                Me.SetColumnNull(objDesenvolvedoresInfo.ColumnNames.NumVerAPI_des)
            Else
                Me.NumVerAPI_des = objDesenvolvedoresInfo.NumVerAPI_des
            End If
        Catch ex as Exception
            Throw
        End Try
    End Sub

    Public Sub Insert(ByVal objDesenvolvedoresInfo As DesenvolvedoresInfo)
        Try
            ' ValidaDados throws before the base Insert is reached when a required column is
            ' missing.
            ValidaDados(objDesenvolvedoresInfo)
            MyBase.Insert(objDesenvolvedoresInfo)
        Catch ex as Exception
            Throw
        End Try
    End Sub


    Public Sub Alter(ByVal objDesenvolvedoresInfo As DesenvolvedoresInfo)
        Try
            ' The same required-column check as Insert runs before the base Alter.
            ValidaDados(objDesenvolvedoresInfo)
            MyBase.Alter(objDesenvolvedoresInfo)
        Catch ex as Exception
            Throw
        End Try
    End Sub
    

    ''' <summary>
    ''' Builds an info object carrying only the key. The other overload reads only NumDes_des from
    ''' it, though it also hands the object to the base Delete. ValidaDELETE therefore runs twice on
    ''' this path, once here and once there.
    ''' </summary>
    Public Sub Delete(ByVal NumDes_des as int32)
        Try
            ValidaDELETE(NumDes_des)                
            Dim objDesenvolvedoresInfo as DesenvolvedoresInfo = New DesenvolvedoresInfo()  
            objDesenvolvedoresInfo.NumDes_des = NumDes_des                
            Delete(objDesenvolvedoresInfo)
        Catch ex as Exception
            Throw
        End Try
    End Sub        

    ''' <summary>
    ''' Deletes through the base Delete, then keeps the loaded set in step. If rows are loaded, it
    ''' saves the cursor and filter, finds the row with the same key, deletes it with
    ''' adAffectCurrent and accepts that change, then restores the saved position and filter.
    ''' </summary>
    Public Sub Delete(ByVal objDesenvolvedoresInfo As DesenvolvedoresInfo)
        Dim objData As Desenvolvedores = New Desenvolvedores
        Try
            ValidaDELETE(objDesenvolvedoresInfo.NumDes_des)                                  
            MyBase.Delete(objDesenvolvedoresInfo)
            If Not Me.RowCount = 0 Then
                ' Saving has to come before FindByPrimaryKey, which moves the cursor;
                ' RestaurarPosicaoFiltro then puts the caller back where it was.
                Me.ArmazenarPosicaoEFiltro()
                Dim objInfo As DesenvolvedoresInfo = CType(New DesenvolvedoresInfo, DesenvolvedoresInfo)
                objInfo.NumDes_des = objDesenvolvedoresInfo.NumDes_des
                Me.FindByPrimaryKey(objInfo)
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex as Exception
            Throw
        End Try
    End Sub

    
    ''' <summary>
    ''' Copies the current row into a new DesenvolvedoresInfo. When NumVerAPI_des is null in the
    ''' row, it is left unset on the info.
    ''' </summary>
    Public Function GetInfoData() As DesenvolvedoresInfo
        Dim objInfo As DesenvolvedoresInfo = New DesenvolvedoresInfo()
        ' This test fails when EOF or BOF is true, which means there is no current row. In
        ' that case a blank DesenvolvedoresInfo is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then              
            objInfo.NumDes_des = Me.NumDes_des            
            objInfo.Chave_des = Me.Chave_des            
            objInfo.DataCad_des = Me.DataCad_des            
            objInfo.Nome_des = Me.Nome_des            
            If Not Me.IsColumnNull(ColumnNames.NumVerAPI_des) Then
                objInfo.NumVerAPI_des = Me.NumVerAPI_des            
            End If
        End If            
        Return objInfo
    end function


    ''' <summary>
    ''' One MyFields per entity. The typed properties pass its slots to GetField on every read and
    ''' write.
    ''' </summary>
    Private fields As MyFields = new MyFields()

   ''' <summary>
   ''' Each property here builds its ADO parameter on every access instead of caching one. Sizes are
   ''' 0 for the Int and DateTime columns, 50 for the VarChar Nome_des, and 2147483647
   ''' (Int32.MaxValue) for the Text columns. The names keep the "@" that GetInsertCommand and
   ''' AddJoinCondition strip off.
   ''' </summary>
   <System.Runtime.InteropServices.ComVisible(false)>
   Public class Parameters 

     
        Shared ReadOnly Property NumDes_des As UAUADODB.Parameter            
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumDes_des", SqlDbType.Int, 0)
            End Get 
        End Property

        Shared ReadOnly Property Chave_des As UAUADODB.Parameter            
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Chave_des", SqlDbType.Text, 2147483647)
            End Get 
        End Property

        Shared ReadOnly Property DataCad_des As UAUADODB.Parameter            
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_des", SqlDbType.DateTime, 0)
            End Get 
        End Property

        Shared ReadOnly Property Nome_des As UAUADODB.Parameter            
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Nome_des", SqlDbType.VarChar, 50)
            End Get 
        End Property

        Shared ReadOnly Property NumVerAPI_des As UAUADODB.Parameter            
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumVerAPI_des", SqlDbType.Text, 2147483647)
            End Get 
        End Property

    End Class

    ''' <summary>
    ''' Returns the same text as the ColumnNames constants, but as instance properties on a
    ''' ComClass. ColumnNames is marked ComVisible(false), so COM callers reach these names through
    ''' ColumnNamesCOM instead.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    public class DesenvolvedoresColumnNames  
    
        Public ReadOnly Property NumDes_des As String
            Get
                Return ColumnNames.NumDes_des
            End Get
        End Property

        Public ReadOnly Property Chave_des As String
            Get
                Return ColumnNames.Chave_des
            End Get
        End Property

        Public ReadOnly Property DataCad_des As String
            Get
                Return ColumnNames.DataCad_des
            End Get
        End Property

        Public ReadOnly Property Nome_des As String
            Get
                Return ColumnNames.Nome_des
            End Get
        End Property

        Public ReadOnly Property NumVerAPI_des As String
            Get
                Return ColumnNames.NumVerAPI_des
            End Get
        End Property

    End Class

    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class ColumnNames
        
        ''' <summary>
        ''' Each value equals a parameter name without its "@", the form the INSERT column list and
        ''' AddJoinCondition produce. They also match the literal keys the join tear-offs look up.
        ''' </summary>
        Public Const NumDes_des As String = "NumDes_des"
        Public Const Chave_des As String = "Chave_des"
        Public Const DataCad_des As String = "DataCad_des"
        Public Const Nome_des As String = "Nome_des"
        Public Const NumVerAPI_des As String = "NumVerAPI_des"

    End Class



    ''' <summary>
    ''' VB names are case-insensitive, so _NumDes_des in the accessors and the _NUMDES_DES
    ''' declaration are one field, and likewise for the other four.
    ''' </summary>
    Private Class MyFields
        
            
            Public Property NumDes_des As UAUADODB.Field 
                Get
                    Return _NumDes_des
                End Get
                Set
                    _NumDes_des = Value
                End Set
            End Property
            Private _NUMDES_DES As UAUADODB.Field
        
            
            Public Property Chave_des As UAUADODB.Field 
                Get
                    Return _Chave_des
                End Get
                Set
                    _Chave_des = Value
                End Set
            End Property
            Private _CHAVE_DES As UAUADODB.Field
        
            
            Public Property DataCad_des As UAUADODB.Field 
                Get
                    Return _DataCad_des
                End Get
                Set
                    _DataCad_des = Value
                End Set
            End Property
            Private _DATACAD_DES As UAUADODB.Field
        
            
            Public Property Nome_des As UAUADODB.Field 
                Get
                    Return _Nome_des
                End Get
                Set
                    _Nome_des = Value
                End Set
            End Property
            Private _NOME_DES As UAUADODB.Field
        
            
            Public Property NumVerAPI_des As UAUADODB.Field 
                Get
                    Return _NumVerAPI_des
                End Get
                Set
                    _NumVerAPI_des = Value
                End Set
            End Property
            Private _NUMVERAPI_DES As UAUADODB.Field
        
    End Class


    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class WhereClause

        ''' <summary>
        ''' The clause keeps the entity so that every condition it creates is registered on that
        ''' entity's Query under its QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes the Query's where list together. Clearing only
        ''' one side would leave the properties returning parameters the query no longer holds, or
        ''' the query filtering on conditions the properties can no longer reach.
        ''' </summary>
        Public Sub WhereClauseReset()
        _NumDes_des_W = nothing
    
        _Chave_des_W = nothing
    
        _DataCad_des_W = nothing
    
        _Nome_des_W = nothing
    
        _NumVerAPI_des_W = nothing
    
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' Registers an equality condition on first access and returns that same WhereParameter
        ''' afterwards, so repeated reads add only one condition. TearOff skips this cache, so the
        ''' same column can be given more than one condition.
        ''' </summary>
        Public ReadOnly Property NumDes_des() As WhereParameter
            Get
                If _NumDes_des_W Is Nothing Then
                    _NumDes_des_W = TearOff.NumDes_des
                End If
                Return _NumDes_des_W
            End Get
        End Property

        Public ReadOnly Property Chave_des() As WhereParameter
            Get
                If _Chave_des_W Is Nothing Then
                    _Chave_des_W = TearOff.Chave_des
                End If
                Return _Chave_des_W
            End Get
        End Property

        Public ReadOnly Property DataCad_des() As WhereParameter
            Get
                If _DataCad_des_W Is Nothing Then
                    _DataCad_des_W = TearOff.DataCad_des
                End If
                Return _DataCad_des_W
            End Get
        End Property

        Public ReadOnly Property Nome_des() As WhereParameter
            Get
                If _Nome_des_W Is Nothing Then
                    _Nome_des_W = TearOff.Nome_des
                End If
                Return _Nome_des_W
            End Get
        End Property

        Public ReadOnly Property NumVerAPI_des() As WhereParameter
            Get
                If _NumVerAPI_des_W Is Nothing Then
                    _NumVerAPI_des_W = TearOff.NumVerAPI_des
                End If
                Return _NumVerAPI_des_W
            End Get
        End Property

        Private _NumDes_des_W as WhereParameter = nothing
        Private _Chave_des_W as WhereParameter = nothing
        Private _DataCad_des_W as WhereParameter = nothing
        Private _Nome_des_W as WhereParameter = nothing
        Private _NumVerAPI_des_W as WhereParameter = nothing
        Private _entity as BusinessEntity
        Private _tearOff as TearOffWhereParameter

        <System.Runtime.InteropServices.ComVisible(false)>
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

        
            ''' <summary>
            ''' Reading this property creates a new Equal condition and adds it to the entity's
            ''' Query before returning it, so even a read that discards the result adds a filter.
            ''' The nested class can reach _clause._entity because nested types may read the private
            ''' members of their containing class.
            ''' </summary>
            Public ReadOnly Property NumDes_des() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.NumDes_des, Parameters.NumDes_des, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Chave_des() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.Chave_des, Parameters.Chave_des, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_des() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.DataCad_des, Parameters.DataCad_des, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Nome_des() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.Nome_des, Parameters.Nome_des, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVerAPI_des() As WhereParameter
                Get
                    Dim where As WhereParameter = new WhereParameter(ColumnNames.NumVerAPI_des, Parameters.NumVerAPI_des, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
    End Class

    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class AggregateClause

        ''' <summary>
        ''' The entity is kept so that aggregate parameters land on its Query; unlike where
        ''' conditions they are added without the QuerySource.
        ''' </summary>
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

        ''' <summary>
        ''' Clears the cached parameters and flushes the Query's aggregate list together, for the
        ''' same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()
        _NumDes_des_W = nothing
    
        _Chave_des_W = nothing
    
        _DataCad_des_W = nothing
    
        _Nome_des_W = nothing
    
        _NumVerAPI_des_W = nothing
    
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        ''' <summary>
        ''' The first read adds an aggregate parameter through TearOff and caches it; later reads
        ''' return the cached one without adding another.
        ''' </summary>
        Public ReadOnly Property NumDes_des() As AggregateParameter
            Get
                If _NumDes_des_W Is Nothing Then
                    _NumDes_des_W = TearOff.NumDes_des
                End If
                Return _NumDes_des_W
            End Get
        End Property

        Public ReadOnly Property Chave_des() As AggregateParameter
            Get
                If _Chave_des_W Is Nothing Then
                    _Chave_des_W = TearOff.Chave_des
                End If
                Return _Chave_des_W
            End Get
        End Property

        Public ReadOnly Property DataCad_des() As AggregateParameter
            Get
                If _DataCad_des_W Is Nothing Then
                    _DataCad_des_W = TearOff.DataCad_des
                End If
                Return _DataCad_des_W
            End Get
        End Property

        Public ReadOnly Property Nome_des() As AggregateParameter
            Get
                If _Nome_des_W Is Nothing Then
                    _Nome_des_W = TearOff.Nome_des
                End If
                Return _Nome_des_W
            End Get
        End Property

        Public ReadOnly Property NumVerAPI_des() As AggregateParameter
            Get
                If _NumVerAPI_des_W Is Nothing Then
                    _NumVerAPI_des_W = TearOff.NumVerAPI_des
                End If
                Return _NumVerAPI_des_W
            End Get
        End Property

        Private _NumDes_des_W as AggregateParameter = nothing
        Private _Chave_des_W as AggregateParameter = nothing
        Private _DataCad_des_W as AggregateParameter = nothing
        Private _Nome_des_W as AggregateParameter = nothing
        Private _NumVerAPI_des_W as AggregateParameter = nothing
        Private _entity as BusinessEntity
        Private _tearOff as TearOffAggregateParameter

        <System.Runtime.InteropServices.ComVisible(false)>
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

        
            Public ReadOnly Property NumDes_des() As AggregateParameter
                Get
                    ' Every read adds one more aggregate parameter for the column to the Query; no
                    ' operand is given, unlike the where tear-off.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumDes_des, Parameters.NumDes_des)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Chave_des() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Chave_des, Parameters.Chave_des)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_des() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_des, Parameters.DataCad_des)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Nome_des() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Nome_des, Parameters.Nome_des)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumVerAPI_des() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVerAPI_des, Parameters.NumVerAPI_des)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
    End Class

''' <summary>
''' Wraps one JoinParameter from the entity's join list. All state that matters, such as conditions
''' and result columns, lives on that JoinParameter, while this wrapper only caches references to
''' it.
''' </summary>
<System.Runtime.InteropServices.ComVisible(false)>
Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are stored on the JoinParameter, so they survive when JoinsProxy hands
        ''' out a fresh JoinClause for the same alias.
        ''' </summary>
        Public sub AddResultColumn(ByVal ColumnName as String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the condition dictionary and the cached references together. Otherwise the named
        ''' properties would keep returning conditions that are no longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
           Me._joinparameter.JoinConditions.Clear()
           Me._NumDes_des_J = Nothing
           Me._Chave_des_J = Nothing
           Me._DataCad_des_J = Nothing
           Me._Nome_des_J = Nothing
           Me._NumVerAPI_des_J = Nothing
        End Sub
        ''' <summary>
        ''' The key is the parameter name without "@". When FromJoinClause is given, that clause's
        ''' alias is prefixed, so alias D2 with Parameters.NumDes_des gives "[D2].[NumDes_des]". An
        ''' existing entry with that key is returned unchanged, so Operand takes effect only when
        ''' the condition is first created.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, optional ByVal Operand as DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) as DAL.JoinCondition
            Dim Ret as DAL.JoinCondition
            Dim ColumnName as string

            If FromJoinClause is Nothing Then
                Columnname = ColumnParameter.Name.Replace("@","")
            Else
                Columnname = "["+FromJoinClause._joinparameter.JoinedAlias+"].["+ColumnParameter.Name.Replace("@","") +"]"
            End If

            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
            Ret = Me._joinparameter.JoinConditions(ColumnName)
            Else
                Ret = new DAL.JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition( Ret )
            End If

            Return Ret
        End Function
    
        ''' <summary>
        ''' This cache lasts only as long as one wrapper, because JoinsProxy.Item builds a new
        ''' JoinClause on each call. The dictionary lookup in TearOff still returns the same
        ''' condition across wrappers.
        ''' </summary>
        Public ReadOnly Property NumDes_des() As DAL.JoinCondition
            Get
                If _NumDes_des_J Is Nothing Then
                    _NumDes_des_J = TearOff.NumDes_des
                End If
                Return _NumDes_des_J
            End Get
        End Property

        Public ReadOnly Property Chave_des() As DAL.JoinCondition
            Get
                If _Chave_des_J Is Nothing Then
                    _Chave_des_J = TearOff.Chave_des
                End If
                Return _Chave_des_J
            End Get
        End Property

        Public ReadOnly Property DataCad_des() As DAL.JoinCondition
            Get
                If _DataCad_des_J Is Nothing Then
                    _DataCad_des_J = TearOff.DataCad_des
                End If
                Return _DataCad_des_J
            End Get
        End Property

        Public ReadOnly Property Nome_des() As DAL.JoinCondition
            Get
                If _Nome_des_J Is Nothing Then
                    _Nome_des_J = TearOff.Nome_des
                End If
                Return _Nome_des_J
            End Get
        End Property

        Public ReadOnly Property NumVerAPI_des() As DAL.JoinCondition
            Get
                If _NumVerAPI_des_J Is Nothing Then
                    _NumVerAPI_des_J = TearOff.NumVerAPI_des
                End If
                Return _NumVerAPI_des_J
            End Get
        End Property

    Private _NumDes_des_J as DAL.JoinCondition = nothing
    Private _Chave_des_J as DAL.JoinCondition = nothing
    Private _DataCad_des_J as DAL.JoinCondition = nothing
    Private _Nome_des_J as DAL.JoinCondition = nothing
    Private _NumVerAPI_des_J as DAL.JoinCondition = nothing
    Private _joinparameter as JoinParameter
    Private _tearOff as TearOffJoinParameter

    <System.Runtime.InteropServices.ComVisible(false)>
    Public class TearOffJoinParameter

        Public Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
        End Sub

    
        ''' <summary>
        ''' Looks up the bare column name in the JoinParameter's conditions and creates an Equal
        ''' condition, with "Desenvolvedores" as its last argument, only when none is found.
        ''' Repeated reads therefore reuse one condition per column.
        ''' </summary>
        Public ReadOnly Property NumDes_des() As DAL.JoinCondition
            Get
                Dim where As DAL.JoinCondition
                If (Me._clause.JoinConditions.ContainsKey("NumDes_des")) Then
                    Where = Me._clause.JoinConditions("NumDes_des")
                Else
                    Where = new DAL.JoinCondition(Desenvolvedores.ColumnNames.NumDes_des, Desenvolvedores.Parameters.NumDes_des, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Desenvolvedores")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property Chave_des() As DAL.JoinCondition
            Get
                Dim where As DAL.JoinCondition
                If (Me._clause.JoinConditions.ContainsKey("Chave_des")) Then
                    Where = Me._clause.JoinConditions("Chave_des")
                Else
                    Where = new DAL.JoinCondition(Desenvolvedores.ColumnNames.Chave_des, Desenvolvedores.Parameters.Chave_des, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Desenvolvedores")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_des() As DAL.JoinCondition
            Get
                Dim where As DAL.JoinCondition
                If (Me._clause.JoinConditions.ContainsKey("DataCad_des")) Then
                    Where = Me._clause.JoinConditions("DataCad_des")
                Else
                    Where = new DAL.JoinCondition(Desenvolvedores.ColumnNames.DataCad_des, Desenvolvedores.Parameters.DataCad_des, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Desenvolvedores")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property Nome_des() As DAL.JoinCondition
            Get
                Dim where As DAL.JoinCondition
                If (Me._clause.JoinConditions.ContainsKey("Nome_des")) Then
                    Where = Me._clause.JoinConditions("Nome_des")
                Else
                    Where = new DAL.JoinCondition(Desenvolvedores.ColumnNames.Nome_des, Desenvolvedores.Parameters.Nome_des, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Desenvolvedores")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property NumVerAPI_des() As DAL.JoinCondition
            Get
                Dim where As DAL.JoinCondition
                If (Me._clause.JoinConditions.ContainsKey("NumVerAPI_des")) Then
                    Where = Me._clause.JoinConditions("NumVerAPI_des")
                Else
                    Where = new DAL.JoinCondition(Desenvolvedores.ColumnNames.NumVerAPI_des, Desenvolvedores.Parameters.NumVerAPI_des, "", DAL.WhereParameter.Operand.Equal, False, Nothing, "Desenvolvedores")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Private _clause as JoinParameter
    End Class
End Class 

       
<System.Runtime.InteropServices.ComVisible(false)>
Public Class JoinsProxy
INHERITS Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

''' <summary>
''' Looks up a join by its alias; an empty alias text is treated like any other key by Contains.
''' </summary>
Default Public ReadOnly Property Item(ByVal JoinedAlias as string) As Talledex.UAU.Repositorio._Desenvolvedores.JoinClause
        Get
            
            ' An alias not in the list returns Nothing, so callers must check for it. Otherwise
            ' each call wraps the stored JoinParameter in a new JoinClause.
            If (me.Contains(JoinedAlias)) Then
                return New Talledex.UAU.Repositorio._Desenvolvedores.JoinClause(MyBase.Item(JoinedAlias))
            else 
                return Nothing
            End If
        End Get
    End Property
End Class       
End Class
