' Data-access entity for the OcorrenciasObra table, with two columns: the integer identity key
' Num_ocob and the text Descricao_ocob. Loads fill the base recordset with SQL built from
' QuerySource. Typed and string property pairs read and write the current row. The Info-based
' Insert, Alter, AddNew and Delete methods run ValidaDados first and then hand off to the base
' class; Delete also drops the matching row from the loaded recordset. The nested Parameters and
' ColumnNames classes supply the ADO parameters and column names that the command builders and the
' Where, Aggregate and Join helpers use to build dynamic queries on the entity's Query object.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

''' <summary>
''' MustInherit, so it is used through a subclass; Delete itself creates an OcorrenciasObra
''' instance.
''' </summary>
Public MustInherit Class _OcorrenciasObra
Inherits SqlClientEntity

Public Sub New() 
' Every statement built below takes its table name from QuerySource, so this value decides which
' table all loads, inserts, updates and deletes touch.
Me.QuerySource = "OcorrenciasObra"
End Sub

    Public Overrides Sub AddNew()
MyBase.AddNew()
        
End Sub

    Public Function LoadAll() As Boolean
Dim paramList As ListDictionary = Nothing
        ' Passing a Nothing parameter list means the statement runs with no declared parameters
        ' and returns every row of the table.
        Dim sqlAccess As String = "SELECT * FROM " + Me.QuerySource
            
Return Me.LoadFromSql(sqlAccess, paramList)  
        
End Function

Public Overridable Function LoadByPrimaryKey(ByVal Num_ocob as Int32) As Boolean

Dim paramList As ListDictionary = New ListDictionary()
Dim strWhere As String = ""

paramList.Add(_OcorrenciasObra.Parameters.Num_ocob, Num_ocob)
Dim sqlAccess As String = DAL.UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        ' strWhere is still empty at this point, so sqlAccess ends in "WHERE " and the key
        ' condition is joined on only in the LoadFromSql call below.
        sqlAccess += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWhere
        ' The primary-key condition comes from the base class and uses the key fields listed by
        ' GetPrimaryKeyFields, here only Num_ocob, bound to the @Num_ocob value added to paramList
        ' above.
        strWhere = Me.GetWherePrimaryKey()
Return Me.LoadFromSql(sqlAccess + strWhere, paramList) 
        
End Function

    Private _columnNamesCOM As OcorrenciasObraColumnNames

    ''' <summary>
    ''' Lazily creates one OcorrenciasObraColumnNames per entity and returns that same instance on
    ''' later calls; it is the COM-visible counterpart of the ColumnNames constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As OcorrenciasObraColumnNames
        If (_columnNamesCOM Is Nothing) Then
            Me._columnNamesCOM = New OcorrenciasObraColumnNames()
        End If

        Return _columnNamesCOM
    End Function
#Region "Campos Public"

    Private fields As New MyFields()

    ''' <summary>
    ''' Holds one Field slot per column, which is passed with the column name to GetField so the
    ''' typed properties below resolve their column through the base class.
    ''' </summary>
    Private Class MyFields
        Private _Num_ocob As Field
        Public Property Num_ocob() As Field
            Get 
                Return _Num_ocob
            End Get
            Set(ByVal Value As Field)
                _Num_ocob = Value
            End Set
        End Property    

        Private _Descricao_ocob As Field
        Public Property Descricao_ocob() As Field
            Get 
                Return _Descricao_ocob
            End Get
            Set(ByVal Value As Field)
                _Descricao_ocob = Value
            End Set
        End Property    

    End Class

    #End Region

            
#Region "Propriedades para Acesso aos Campos"

    Public Overridable Property Num_ocob() As Int32
        Get
            ' The Int32 accessors read and write the column through the base GetInteger/SetInteger
            ' helpers on the current row.
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_ocob, "Num_ocob"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Num_ocob, "Num_ocob"), Value)
        End Set
    End Property

    Public Overridable Property Descricao_ocob() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_ocob, "Descricao_ocob"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_ocob, "Descricao_ocob"), Value)
        End Set
    End Property


    Public Overridable Property s_Num_ocob() As String
        Get
            ' The string form maps a database NULL to String.Empty, so callers of the s_
            ' properties never see Nothing for a missing key.
            If Me.IsColumnNull("Num_ocob") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ocob, "Num_ocob"))
            End If
        End Get
        Set(ByVal Value As String)
            ' An empty string written here is stored as NULL, not as zero; any other text goes
            ' through SetIntegerAsString and then the typed setter above.
            If string.Empty = Value Then
                Me.SetColumnNull("Num_ocob")
            Else
                Num_ocob = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_ocob() As String
        Get
            ' Same NULL and empty-string mapping as s_Num_ocob, so an empty description and a NULL
            ' description read back the same way.
            If Me.IsColumnNull("Descricao_ocob") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_ocob, "Descricao_ocob"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Setting an empty string marks the column NULL instead of storing a zero-length
            ' value.
            If string.Empty = Value Then
                Me.SetColumnNull("Descricao_ocob")
            Else
                Descricao_ocob = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region
    
#Region "Propriedades Where"
    ''' <summary>
    ''' Created on first use and then reused, so where-parameters added through it build up on the
    ''' same entity Query until WhereClauseReset is called.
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

#Region "Propriedades Agregate"
    ''' <summary>
    ''' Same lazy single instance as Where; aggregate parameters pile up on the Query until
    ''' AggregateClauseReset.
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
 ''' Builds an INSERT that leaves out the identity column and then reads the new key back into the
 ''' Num_ocob output parameter.
 ''' </summary>
 Protected Overrides Function GetInsertCommand() As Command
Dim cmd As Command = New CommandClass()
     Dim strCamposColuna As StringBuilder = New StringBuilder()
     Dim strCamposParam As StringBuilder = New StringBuilder()
        
        cmd.CommandType = CommandTypeEnum.adCmdText
' CreateParameters appends Descricao_ocob before Num_ocob, and the ADO "?" markers bind by
' position. With this order the text is "INSERT INTO [OcorrenciasObra] ([Descricao_ocob]) VALUES
' (?) SELECT ? = SCOPE_IDENTITY()", so the first marker takes the description and the last takes
' the key.
CreateParameters(cmd)
For Each p As Parameter In cmd.Parameters
    ' The identity column is left out of the column and value lists because the server generates
    ' it.
    If p.Name <> _OcorrenciasObra.Parameters.Num_ocob.Name Then
	    strCamposColuna.Append("[")
					
		strCamposColuna.Append(p.Name.Replace("@",""))
		strCamposColuna.Append("],")
					
		strCamposParam.Append("?,")
                End If

Next
                  
        ' Num_ocob is made an output parameter so the value assigned by SCOPE_IDENTITY() comes
        ' back to the caller after execution.
        cmd.Parameters(_OcorrenciasObra.Parameters.Num_ocob.Name).Direction = ParameterDirectionEnum.adParamOutput
            ' ToString(0, Length - 1) drops the trailing comma of each list. At least one
            ' non-identity parameter must exist, or the length becomes -1 and ToString throws.
            cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() { Me.QuerySource, strCamposColuna.ToString(0, strCamposColuna.Length - 1), strCamposParam.ToString(0, strCamposParam.Length - 1), "?" })

Return cmd
 End Function

Protected Overrides Function GetUpdateCommand() As Command
     Dim cmd As Command = New CommandClass()

     cmd.CommandType = CommandTypeEnum.adCmdText

CreateParameters(cmd)
        ' Both parameters are appended, and the base GetSQLUpdate builds the UPDATE text from that
        ' parameter collection.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
	

Return cmd
 End Function

Protected Overrides Function GetDeleteCommand() As Command
        Dim where As StringBuilder = New StringBuilder()
        Dim cmd As Command  = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

     cmd.Parameters.Append(_OcorrenciasObra.Parameters.Num_ocob)
	
' The command text starts with whatever CriaDeclaracaoParametros builds from the single @Num_ocob
' parameter, followed by a DELETE limited by the primary-key condition.
cmd.CommandText = DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd) + "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

     Return cmd
End Function

''' <summary>
''' The append order here fixes the positional binding that GetInsertCommand relies on, so
''' reordering these lines changes which value each "?" receives.
''' </summary>
Private Sub CreateParameters(cmd As Command)
cmd.Parameters.Append(_OcorrenciasObra.Parameters.Descricao_ocob)
cmd.Parameters.Append(_OcorrenciasObra.Parameters.Num_ocob)
End Sub

 ''' <summary>
 ''' Only Num_ocob forms the key; GetWherePrimaryKey and FindByPrimaryKey in the base class use this
 ''' list.
 ''' </summary>
 Protected Overrides Function GetPrimaryKeyFields() As String()
     Return New String() {"Num_ocob"}
 End Function

''' <summary>
''' Num_ocob is both the key and the identity, which is why the insert skips it as an input and
''' returns it as output.
''' </summary>
Protected Overrides Function GetIdentityField() As String
     Return "Num_ocob"
End Function

#Region "Propriedades Join"
    ''' <summary>
    ''' Positions the cursor by index. Index 0 or below lands on the first row. An index of
    ''' RowCount or more moves RowCount - 1 times from the start and so ends on the last
    ''' row. Otherwise it moves Index times, so Index 2 lands on the third row.
    ''' </summary>
    Public Sub Item(Index As Int32)
        If (Index >= MyBase.RowCount) Then
            Me.Rewind()
            ' The loop bound RowCount - 2 gives RowCount - 1 moves after Rewind. With RowCount 0
            ' the loop does not run.
            For i As Integer = 0 To MyBase.RowCount - 2
                Me.MoveNext()
            Next
        Else
            If (Index <= 0) Then
                Me.Rewind()

            Else
                Me.Rewind()
                For i As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the JoinsProxy object for this Dynamic Query Engine instance.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' On first access the proxy is created and registered with Query.SetJoins, so joins
            ' added through it become part of this entity's dynamic query.
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy  = Nothing
    #End Region

    #Region "Camadas Validação e Negócios"
    ''' <summary>
    ''' Valida dados (NULL e NÃO NULL), caso necessário para uma inclusão ou alteração.
    ''' A propriedade IsColumnsNull devera ser utilizada com objetos SqlClientEntity
    ''' </summary>
    ''' <param name="objOcorrenciasObraInfo"></param>
    Private Sub ValidaDados(objOcorrenciasObraInfo As OcorrenciasObraInfo)
            ' Rethrowing keeps the original exception unchanged for the caller; only the not-null
            ' checks are run here.
            Try
            ValidaDadosNotNull(objOcorrenciasObraInfo)
            Catch ex As Exception : Throw
        End Try
    End Sub


    ''' <summary>
    ''' Valida a chave primaria para o DELETE
    ''' </summary>
    Private Sub ValidaDELETE(Num_ocob As Integer)
        
    End Sub

    ''' <summary>
    ''' Valida dados que não podem ser NULL
    ''' </summary>
    Private Sub ValidaDadosNotNull(objOcorrenciasObraInfo As OcorrenciasObraInfo)

        ' Messages collected in strErros are raised together as one ExceptionValoresInvalidos with
        ' an empty first argument whenever the text is non-empty.
        Dim strErros As String = ""
        Try

            If strErros <> "" Then
                Throw New ExceptionValoresInvalidos("", strErros)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    #End Region
    
    #Region "Adição"
    ''' <summary>
    ''' Adiciona um novo registro para alteração (INSERT)
    ''' </summary>
    ''' <param name="objOcorrenciasObraInfo"></param>
    Public Overloads Sub AddNew(objOcorrenciasObraInfo As OcorrenciasObraInfo)
		Try   

            ' Passo 01 - Valida os dados antes de prosseguir com a operação.
            ValidaDados(objOcorrenciasObraInfo)
            ' Passo 02 - Adiciona um novo registro.
             If  Me.RowCount <> 0 Then 
                ' When rows are already loaded, the row with the same key is looked up first. If
                ' one is found, the cursor stays on it and its description is overwritten instead
                ' of a new row being added.
                Me.FindByPrimaryKey(objOcorrenciasObraInfo)
                If Me.DefaultView.EOF Then        
                    MyBase.AddNew()
                End If
             Else
                 MyBase.AddNew()
            End If
  ' Only Descricao_ocob is copied. Num_ocob is left to the identity column, and a NULL in the info
  ' stays NULL in the row rather than becoming an empty string.
  If (objOcorrenciasObraInfo.IsColumnNull(objOcorrenciasObraInfo.ColumnNames().Descricao_ocob)) Then
                Me.SetColumnNull(objOcorrenciasObraInfo.ColumnNames().Descricao_ocob)
            Else
                Descricao_ocob = objOcorrenciasObraInfo.Descricao_ocob
            End If

Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Inserie um novo registro.
    ''' </summary>
    ''' <param name="objOcorrenciasObraInfo">Informação utilizada para o insert.</param>
    ''' <returns>Número da chave primaria com o identity da tabela</returns>
    Public Function Insert(objOcorrenciasObraInfo As OcorrenciasObraInfo) As Integer
        ' Validation runs before the base insert, so invalid data raises ExceptionValoresInvalidos
        ' before any SQL is sent.
        Try
            ' Passo 01 - Valida dados.
            ValidaDados(objOcorrenciasObraInfo)
                              
            ' Passo 02 - Inserie um novo registro.
            MyBase.Insert(objOcorrenciasObraInfo)

' The key is read back from the info object after the base Insert. It holds the new identity only
' if that call stores it there; otherwise it is whatever the caller set.
Return objOcorrenciasObraInfo.Num_ocob
                        
         Catch ex As Exception : Throw
        End Try
    End Function
    #End Region

    #Region "Alteração"
    ''' <summary>
    ''' Altera informações já existentes
    ''' </summary>
    ''' <param name="objOcorrenciasObraInfo">Informações que serão alteradas</param>
    Public Sub Alter(objOcorrenciasObraInfo As OcorrenciasObraInfo)
        ' Validation runs first; the update itself is done by the base Alter with the command from
        ' GetUpdateCommand.
        Try
            ' Passo 01 - Valida os dados.
            ValidaDados(objOcorrenciasObraInfo)
            ' Passo 02 - Realiza a alteração.
            MyBase.Alter(objOcorrenciasObraInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    #End Region

    #Region "Deleção"
    ''' <summary>
    ''' Remove a informação da entidade pela Chave Primária
    ''' </summary>
Public Sub Delete(Num_ocob as Int32)
        Try
            ValidaDELETE(Num_ocob)
            ' Only the key is filled in, which is all the key-based Delete below and
            ' GetDeleteCommand use.
            Dim objOcorrenciasObraInfo As OcorrenciasObraInfo = new OcorrenciasObraInfo()
            objOcorrenciasObraInfo.Num_ocob = Num_ocob
            Me.Delete(objOcorrenciasObraInfo)
            
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Remove a informação da entidade
    ''' </summary>
    ''' <param name="objOcorrenciasObraInfo">Informações que deverão ser eliminadas.</param>
    Public Sub Delete(objOcorrenciasObraInfo As OcorrenciasObraInfo)
        Dim objOcorrenciasObra As new OcorrenciasObra()
        Try

            Dim objOcorrenciasObraInfoAux As OcorrenciasObraInfo
            ValidaDELETE(objOcorrenciasObraInfo.Num_ocob)			
            
            ' Passo 01 - Deleta a informação.
            MyBase.Delete(objOcorrenciasObraInfo)

            ' With nothing loaded there is no local row to remove, so the method returns before
            ' the position is saved and needs no restore.
            If  Me.RowCount = 0 Then Exit Sub 

            ' The cursor position and filter are saved because FindByPrimaryKey moves the cursor;
            ' RestaurarPosicaoFiltro puts them back afterwards.
            Me.ArmazenarPosicaoEFiltro()
            ' Passo 02 - Tratar a exclusão do Record.
            objOcorrenciasObraInfoAux = new OcorrenciasObraInfo()
            objOcorrenciasObraInfoAux.Num_ocob = objOcorrenciasObraInfo.Num_ocob
            ' A fresh info holding only the key is used for the lookup, so other values in the
            ' caller's object cannot affect which row is found.
            Me.FindByPrimaryKey(objOcorrenciasObraInfoAux)
            If Not Me.DefaultView.EOF Then
                ' The row deleted in the database is also removed from the loaded recordset and
                ' accepted, so later reads do not see it or try to send it again.
                Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                Me.AcceptChanges(AffectEnum.adAffectCurrent)
            End If

            Me.RestaurarPosicaoFiltro()
        Catch ex As Exception
			Throw
            End Try
    End Sub
    #End Region

    #Region "Retorno de Informação"
    ''' <summary>
    ''' Recupera informações da entidade, baseado no Record do banco de dados.
    ''' </summary>
    Public Function GetInfoData() As OcorrenciasObraInfo
        Dim objOcorrenciasObraInfo As New OcorrenciasObraInfo
        ' This test is false when the recordset is at BOF or EOF, that is, when there is no
        ' current row. In that case an info object with no values set is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objOcorrenciasObraInfo.Num_ocob = Me.Num_ocob
            ' The description is copied only when it is not NULL, so a NULL column leaves the
            ' info's value unset; Num_ocob is copied without such a check.
            If Not Me.IsColumnNull("Descricao_ocob") Then
                objOcorrenciasObraInfo.Descricao_ocob = Me.Descricao_ocob
            End If

        End If
        Return objOcorrenciasObraInfo
    End Function
    #End Region

<ComVisibleAttribute(False)>
Public class Parameters 
''' <summary>
''' Each access calls CriaADODBAParameter again, so nothing is cached on this class. The integer
''' uses size 0, and the description is declared as VarChar of 150.
''' </summary>
Public Shared ReadOnly Property Num_ocob() As Parameter
Get
	Return DAL.UAUADODBUtil.CriaADODBAParameter("@Num_ocob", System.Data.SqlDbType.Int, 0)
End Get
End Property

Public Shared ReadOnly Property Descricao_ocob() As Parameter
Get
	Return DAL.UAUADODBUtil.CriaADODBAParameter("@Descricao_ocob", System.Data.SqlDbType.VarChar, 150)
End Get
End Property

End Class

   ''' <summary>
   ''' COM-visible class returning the same column-name strings as the ColumnNames constants, for
   ''' callers that need instance properties instead of constants.
   ''' </summary>
   <ComClass()> _
   Public Class OcorrenciasObraColumnNames

       Public ReadOnly Property Num_ocob() As String
           Get
               Return "Num_ocob"
           End Get
       End Property
       Public ReadOnly Property Descricao_ocob() As String
           Get
               Return "Descricao_ocob"
           End Get
       End Property

   End Class
    ''' <summary>
    ''' Compile-time constants used as column names by the where, aggregate and join helpers and by
    ''' AddNew through ColumnNames().
    ''' </summary>
    <ComVisibleAttribute(False)>
Public Class ColumnNames

Public Const Num_ocob As String = "Num_ocob"
Public Const Descricao_ocob As String = "Descricao_ocob"

End Class

    #Region "WhereParameter TearOff's"
<ComVisibleAttribute(False)>
    Public class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' The tear-off is created once per WhereClause and kept.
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
<ComVisibleAttribute(False)>
Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
           
      ''' <summary>
      ''' Every read of a tear-off property creates a new WhereParameter and adds it to the entity
      ''' Query. Reading it twice adds two conditions on the column, which is why callers go through
      ''' the cached WhereClause properties instead.
      ''' </summary>
      Public ReadOnly Property Num_ocob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ocob, Parameters.Num_ocob)
                    Me._clause._entity.Query.AddWhereParemeter(where)
                    Return where
                End Get
            End Property


      Public ReadOnly Property Descricao_ocob() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_ocob, Parameters.Descricao_ocob)
                    Me._clause._entity.Query.AddWhereParemeter(where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
#End Region	

  ''' <summary>
  ''' The first read adds the condition through TearOff and caches it, so later reads return the
  ''' same WhereParameter and do not add another.
  ''' </summary>
  Public ReadOnly Property Num_ocob() As WhereParameter 
            Get
                If _Num_ocob_W Is Nothing Then
                    _Num_ocob_W = TearOff.Num_ocob
                End If
                Return _Num_ocob_W
            End Get
        End Property

  Public ReadOnly Property Descricao_ocob() As WhereParameter 
            Get
                If _Descricao_ocob_W Is Nothing Then
                    _Descricao_ocob_W = TearOff.Descricao_ocob
                End If
                Return _Descricao_ocob_W
            End Get
        End Property

Private _Num_ocob_W As WhereParameter = Nothing
Private _Descricao_ocob_W As WhereParameter = Nothing

    
        ''' <summary>
        ''' The cached parameters and the Query's where list are cleared together, so the next
        ''' property read adds a fresh condition instead of returning one the Query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

_Num_ocob_W = Nothing
_Descricao_ocob_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Utilizado pelo DynamicQuery. Executa consultas com o relacionamento/join
    ''' com a tabelas abaixo.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Classe auxiliar para retorno dos Members da Associações do join.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' The tear-off wraps the same JoinParameter as this clause, so conditions it
                ' creates land in that parameter's JoinConditions.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        #Region "Colunas de Resultado"
        ''' <summary>
        ''' Utilizado para adicionar a coluna de resultado na query de join.
        ''' </summary>
        ''' <param name="ColumnName">Nome da Coluna. Ex: "Num_ocob"</param>
        Public Sub AddResultColumn(ColumnName as String)
            ' The column is resolved against the joined table of this clause's JoinParameter.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Método utilizado para limpar as colunas de resultado do Join.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable
        End Sub

        ''' <summary>
        ''' Limpa as condições de join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The condition dictionary and the cached condition fields are cleared together;
            ' otherwise a cached field could return a condition no longer in the dictionary.
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_ocob_J = Nothing
            Me._Descricao_ocob_J = Nothing
        End Sub

        ''' <summary>
        ''' Adiciona as condições e o relacionamento entre as tabelas.
        ''' O método automaticamente cria as condições JoinCondition.FromClause = InnerJoin
        ''' e Operand = Equal.
        ''' </summary>
        ''' <param name="FromJoinClause">Relação a ser comparada.</param>
        ''' <param name="ColumnParameter">Colunas da tabelas. Ex: IdRelProduto </param>
        ''' <param name="Operand">Operação de comparação entre o ColumnParameter na tabela de Origem e o datafield da Tabela Associada.</param>
     Public Function AddJoinCondition(FromJoinClause as _OcorrenciasObra.JoinClause, ColumnParameter as UAUAdoDB.Parameter, Optional Operand as Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

         ' The key joins the source alias and the column with "@" removed. For alias "O" and
         ' parameter "@Num_ocob" it is "[O].[Num_ocob]".
         Dim propriedade_origem as String = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
         dim jc_alias as JoinCondition
         ' If a condition already exists for that source column it is returned as is, and the
         ' Operand passed in this call is not applied to it.
         If Me._joinparameter.JoinConditions.ContainsKey(propriedade_origem) Then
             jc_alias = Me._joinparameter.JoinConditions(propriedade_origem)
         Else
             'creates object
             jc_alias = new JoinCondition(propriedade_origem, ColumnParameter, "", Operand, false, Nothing, Nothing)
             Me._joinparameter.AddJoinCondition(jc_alias)
         End If
         Return jc_alias

        End Function

        #End Region

        #Region "Colunas de Comparação"

        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy makes a new JoinClause on each lookup, so the
        ''' cache lasts only for that object, while the condition itself stays in the JoinParameter.
        ''' </summary>
        Public ReadOnly Property Num_ocob() As JoinCondition 
            Get
                If _Num_ocob_J Is Nothing Then
                    _Num_ocob_J = TearOff.Num_ocob
                End If
                Return _Num_ocob_J
            End Get
        End Property

        Public ReadOnly Property Descricao_ocob() As JoinCondition 
            Get
                If _Descricao_ocob_J Is Nothing Then
                    _Descricao_ocob_J = TearOff.Descricao_ocob
                End If
                Return _Descricao_ocob_J
            End Get
        End Property

        <ComVisibleAttribute(False)>
        Public class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
           
      Public ReadOnly Property Num_ocob() As JoinCondition
                Get
                    ' Conditions are keyed here by the bare column name. Looking it up first
                    ' returns an existing condition instead of adding a second one with the same
                    ' key.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_ocob) Then
                        Return _clause.JoinConditions(ColumnNames.Num_ocob)
                    End If

                    'creates object
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Num_ocob, Parameters.Num_ocob, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, Nothing)
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property


      Public ReadOnly Property Descricao_ocob() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_ocob) Then
                        Return _clause.JoinConditions(ColumnNames.Descricao_ocob)
                    End If

                    'creates object
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Descricao_ocob, Parameters.Descricao_ocob, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, Nothing)
                    _clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class

        #End Region

Private _Num_ocob_J As JoinCondition = Nothing
Private _Descricao_ocob_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class


    ''' <summary>
    ''' Classe usada para armazenar dados dos campos agregados.
    ''' </summary>
<ComVisibleAttribute(False)>
    Public class AggregateClause

        ''' <summary>
        ''' Works like WhereClause, but adds to the Query's aggregate parameter list.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        #Region "AggregateParameter TearOff's"
<ComVisibleAttribute(False)>
Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

      ''' <summary>
      ''' Every read creates and registers a new AggregateParameter, so repeated reads add the
      ''' column again; the cached properties below avoid that.
      ''' </summary>
      Public ReadOnly Property Num_ocob() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ocob, Parameters.Num_ocob)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

      Public ReadOnly Property Descricao_ocob() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_ocob, Parameters.Descricao_ocob)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class
#End Region	


  ''' <summary>
  ''' The first read registers the aggregate, and later reads reuse it until AggregateClauseReset.
  ''' </summary>
  Public ReadOnly Property Num_ocob() As AggregateParameter 
            Get
                If _Num_ocob_W Is Nothing Then
                    _Num_ocob_W = TearOff.Num_ocob
                End If
                Return _Num_ocob_W
            End Get
        End Property

  Public ReadOnly Property Descricao_ocob() As AggregateParameter 
            Get
                If _Descricao_ocob_W Is Nothing Then
                    _Descricao_ocob_W = TearOff.Descricao_ocob
                End If
                Return _Descricao_ocob_W
            End Get
        End Property

Private _Num_ocob_W As AggregateParameter = Nothing
Private _Descricao_ocob_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregates together with the Query's aggregate list so the two stay in
        ''' step.
        ''' </summary>
        Public Sub AggregateClauseReset()

_Num_ocob_W = Nothing
_Descricao_ocob_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    <ComVisibleAttribute(False)> _
    Public Class JoinsProxy 
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing when the alias is not registered, so callers must check the result
        ''' before use.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause wrapper is returned on every lookup, around the stored
                    ' JoinParameter for that alias.
                    Return new JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
    #End Region	

End Class
