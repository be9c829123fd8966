Option Strict On
Imports System
Imports System.Data.SqlClient
Imports System.Data
Imports System.Text

Imports UAUADODB

Imports Talledex.UAU.DAL



Partial Public Class _AprovacaoPlanejamento

    ''' <summary>
    ''' Builds an INSERT of every column except the identity, then returns the new key through an
    ''' output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim ins_Command As UAUADODB.Command = New UAUADODB.Command()
        Dim columns As StringBuilder = New StringBuilder()
        Dim param As StringBuilder = New StringBuilder()
        ins_Command.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(ins_Command)

        ' Example: the six non-key columns produce "[NumSap_ApPlan],...,[NumJusAprov_ApPlan]," and
        ' "?,?,?,?,?,?,". The last comma of each is cut off below.
        For Each p As UAUADODB.Parameter In ins_Command.Parameters
            If p.Name <> Parameters.Num_ApPlan.Name Then
                columns.Append("[")
                columns.Append(p.Name.Replace("@", ""))
                columns.Append("],")
                param.Append("?,")
            End If
        Next

        Dim param_primarykey As Parameter = New Parameter()
        ' Num_ApPlan stays in the collection as the last parameter, marked as output, so the final
        ' "?" in SELECT ? = SCOPE_IDENTITY() receives the generated key.
        ins_Command.Parameters(Parameters.Num_ApPlan.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' The ToString(0, Length - 1) calls drop the trailing comma, so at least one non-key
        ' column must exist.
        ins_Command.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), param.ToString(0, param.Length - 1), "?")
        Return ins_Command
    End Function

    ''' <summary>
    ''' The UPDATE text comes from the base class, built from the full parameter list including the
    ''' key.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim updt_Command As UAUADODB.Command = New UAUADODB.Command()
        updt_Command.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(updt_Command)

        updt_Command.CommandText = MyBase.GetSQLUpdate(updt_Command.Parameters)
        Return updt_Command

    End Function

    ''' <summary>
    ''' Retorna o nome dos campos que representa a chave primária na tabela.
    ''' </summary>
    ''' <returns>string[]</returns>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_ApPlan"}
    End Function

    ''' <summary>
    ''' Retorna o nome do campo de identidade da tabela, caso seja auto-increment
    ''' </summary>
    ''' <returns>string</returns>
    ''' <remarks>
    ''' </remarks>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_ApPlan"
    End Function
    ''' <summary>
    ''' Moves the cursor to a zero-based row. Index 2 rewinds and steps twice, landing on the third
    ''' row. Index 0 or below stays on the first row. Index at or above RowCount steps to the last
    ''' row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim I As Integer

        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For I = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For I = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Created on first read and registered with Query once, so all join additions go to the same
    ''' list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#Region "MÉTODOS - NOVOS"

#Region "PRIVADOS"

    Private Sub ValidaDados(ByVal objAprovacaoPlanejamentoInfo As AprovacaoPlanejamentoInfo)
        Try
            'Chamar a função de validação com campo not null da tabela
            ValidaDadosNotNull(objAprovacaoPlanejamentoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_ApPlan As Integer)
        Try
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Validações dos campos NOT NULL
    ''' </summary>
    ''' <param name="objAprovacaoPlanejamentoInfo"></param>
    ''' <remarks></remarks>
    Private Sub ValidaDadosNotNull(ByVal objAprovacaoPlanejamentoInfo As AprovacaoPlanejamentoInfo)
        ' Collects the names of every missing required field and throws once with all of them,
        ' e.g. "UsrAprov_ApPlan,DataAprov_ApPlan,".
        Dim strCampos As String = ""
        Try
            If objAprovacaoPlanejamentoInfo.UsrAprov_ApPlan Is Nothing Then
                strCampos = strCampos & "UsrAprov_ApPlan,"
            End If
            ' DataAprov_ApPlan is a value type and cannot be Nothing, so it is compared against
            ' this fixed date instead.
            If objAprovacaoPlanejamentoInfo.DataAprov_ApPlan = CDate("#12:00:00 AM#") Then
                strCampos = strCampos & "DataAprov_ApPlan,"
            End If

            If strCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "INFORMÁTICA"

    ''' <summary>
    ''' Adiciona registro em memória sem descarrega-lo do Banco de Dados.
    ''' </summary>
    ''' <param name="objAprovacaoPlanejamentoInfo">Objeto AprovacaoPlanejamentoInfo com informações a serem gravadas</param>
    ''' <remarks></remarks>
    Public Overloads Sub AddNew(ByVal objAprovacaoPlanejamentoInfo As AprovacaoPlanejamentoInfo)
        ' Adds a row to the in-memory set without saving it. If a row with the same key is already
        ' loaded, that row is overwritten instead of adding a duplicate.
        Try
            ValidaDados(objAprovacaoPlanejamentoInfo)

            If MyBase.RowCount <> 0 Then
                FindByPrimaryKey(objAprovacaoPlanejamentoInfo)
                ' FindByPrimaryKey moves the cursor. When it finds a match, the assignments below
                ' update that row.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_ApPlan is not copied because it is the identity key that the database assigns.
            Me.NumSap_ApPlan = objAprovacaoPlanejamentoInfo.NumSap_ApPlan
            Me.UsrAprov_ApPlan = objAprovacaoPlanejamentoInfo.UsrAprov_ApPlan
            Me.DataAprov_ApPlan = objAprovacaoPlanejamentoInfo.DataAprov_ApPlan
            ' Optional columns are stored as NULL when the info object marks them null, not as the
            ' type's default value.
            If objAprovacaoPlanejamentoInfo.IsColumnNull(objAprovacaoPlanejamentoInfo.ColumnNames().CodCargo_ApPlan) Then
                MyBase.SetColumnNull(objAprovacaoPlanejamentoInfo.ColumnNames().CodCargo_ApPlan)
            Else
                Me.CodCargo_ApPlan = objAprovacaoPlanejamentoInfo.CodCargo_ApPlan
            End If
            If objAprovacaoPlanejamentoInfo.IsColumnNull(objAprovacaoPlanejamentoInfo.ColumnNames().CodDep_ApPlan) Then
                MyBase.SetColumnNull(objAprovacaoPlanejamentoInfo.ColumnNames().CodDep_ApPlan)
            Else
                Me.CodDep_ApPlan = objAprovacaoPlanejamentoInfo.CodDep_ApPlan
            End If
            If objAprovacaoPlanejamentoInfo.IsColumnNull(objAprovacaoPlanejamentoInfo.ColumnNames().NumJusAprov_ApPlan) Then
                MyBase.SetColumnNull(objAprovacaoPlanejamentoInfo.ColumnNames().NumJusAprov_ApPlan)
            Else
                Me.NumJusAprov_ApPlan = objAprovacaoPlanejamentoInfo.NumJusAprov_ApPlan
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Grava informações no Banco de Dados, com base nas informações contidas em um objeto AprovacaoPlanejamentoInfo.
    ''' </summary>
    ''' <param name="objAprovacaoPlanejamentoInfo"> Objeto AprovacaoPlanejamentoInfo com informações a serem gravadas </param>
    ''' <returns>Retorna a chave de gercao automática em caso de inserção.</returns>
    ''' <remarks></remarks>
    Public Function Insert(ByVal objAprovacaoPlanejamentoInfo As AprovacaoPlanejamentoInfo) As Integer
        ' Validation runs before the base insert, so an invalid object never reaches the database.
        ' The return value is whatever key the info object holds after the base insert.
        Try
            ValidaDados(objAprovacaoPlanejamentoInfo)
            MyBase.Insert(objAprovacaoPlanejamentoInfo)

            Return objAprovacaoPlanejamentoInfo.Num_ApPlan

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>  
    ''' Altera informações no Banco de Dados, com base nas informações contidas em um objeto AprovacaoPlanejamentoInfo.  
    ''' </summary>  
    ''' <param name="objAprovacaoPlanejamentoInfo"> Objeto AprovacaoPlanejamentoInfo com informações a serem alteradas. </param>  
    ''' <remarks></remarks>
    Public Sub Alter(ByVal objAprovacaoPlanejamentoInfo As AprovacaoPlanejamentoInfo)
        Try
            ValidaDados(objAprovacaoPlanejamentoInfo)
            MyBase.Alter(objAprovacaoPlanejamentoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Exclui registro do banco de dados  
    ''' </summary>  
    ''' <param name="Num_ApPlan"> Chave passado para localizar o registro no banco de dados. </param>  
    ''' <remarks></remarks>
    Public Sub Delete(ByVal Num_ApPlan As Integer)
        ' Only the key is needed for deletion, so a bare info object carrying just Num_ApPlan is
        ' passed on.
        Try
            ValidaDELETE(Num_ApPlan)

            Dim AprovacaoPlanejamentoInfo As New AprovacaoPlanejamentoInfo()
            AprovacaoPlanejamentoInfo.Num_ApPlan = Num_ApPlan

            Delete(AprovacaoPlanejamentoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>  
    ''' Exclui registro do banco de dados com base nas informações contidas em um objeto AprovacaoPlanejamentoInfo.  
    ''' </summary>  
    ''' <param name="objAprovacaoPlanejamentoInfo">Objeto AprovacaoPlanejamentoInfo com informações a serem deletadas</param>  
    ''' <remarks></remarks>
    Public Sub Delete(ByVal objAprovacaoPlanejamentoInfo As AprovacaoPlanejamentoInfo)
        ' Deletes from the database first, then removes the same row from the loaded set if it is
        ' present. This keeps the in-memory rows consistent with the table.
        Dim BannerWebMkt As New AprovacaoPlanejamento()
        Try
            ValidaDELETE(objAprovacaoPlanejamentoInfo.Num_ApPlan)
            MyBase.Delete(objAprovacaoPlanejamentoInfo)

            If Me.RowCount = 0 Then Exit Sub

            ' Saves the cursor position and filter, because FindByPrimaryKey moves the cursor and
            ' may change the filter. They are restored after the in-memory delete.
            MyBase.ArmazenarPosicaoEFiltro()
            Dim info As New AprovacaoPlanejamentoInfo
            info.Num_ApPlan = objAprovacaoPlanejamentoInfo.Num_ApPlan
            MyBase.FindByPrimaryKey(info)
            If Not DefaultView.EOF Then
                DefaultView.Delete(AffectEnum.adAffectCurrent)
                AcceptChanges(AffectEnum.adAffectCurrent)
            End If
            MyBase.RestaurarPosicaoFiltro()

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Copies the current row into a new info object. With no current row, EOF or BOF true, an
    ''' info object with no fields set is returned.
    ''' </summary>
    Public Function GetInfoData() As AprovacaoPlanejamentoInfo
        Dim objAprovacaoPlanejamentoInfo As New AprovacaoPlanejamentoInfo()

        If (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            Return objAprovacaoPlanejamentoInfo
        End If

        objAprovacaoPlanejamentoInfo.NumSap_ApPlan = Me.NumSap_ApPlan
        objAprovacaoPlanejamentoInfo.UsrAprov_ApPlan = Me.UsrAprov_ApPlan
        objAprovacaoPlanejamentoInfo.DataAprov_ApPlan = Me.DataAprov_ApPlan
        If Not Me.IsColumnNull("CodCargo_ApPlan") Then
            objAprovacaoPlanejamentoInfo.CodCargo_ApPlan = Me.CodCargo_ApPlan
        End If
        If Not Me.IsColumnNull("CodDep_ApPlan") Then
            objAprovacaoPlanejamentoInfo.CodDep_ApPlan = Me.CodDep_ApPlan
        End If
        If Not Me.IsColumnNull("NumJusAprov_ApPlan") Then
            objAprovacaoPlanejamentoInfo.NumJusAprov_ApPlan = Me.NumJusAprov_ApPlan
        End If
        objAprovacaoPlanejamentoInfo.Num_ApPlan = Me.Num_ApPlan

        Return objAprovacaoPlanejamentoInfo
    End Function

#End Region

#End Region

End Class
