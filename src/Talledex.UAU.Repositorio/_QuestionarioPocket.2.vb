Imports System
Imports System.Data.SqlClient
Imports UAUADODB
Imports Talledex.UAU.DAL
Partial Public MustInherit Class _QuestionarioPocket
#Region "Metodos"
	''' <summary>
	''' Valida se os dados informados são condizentes para persitencia
	''' </summary>
	''' <param name="objQuestionarioPocketInfo"></param>
	''' <exception cref="">Exception: erro ao tentar validar os dados</exception>
	''' <remarks></remarks>
	''' <history>
	''' [ ] 07/13/2010 - First Code
	''' </history>
	Private Sub ValidaDados(ByVal objQuestionarioPocketInfo As QuestionarioPocketInfo)
		' Throw with no argument rethrows the caught exception with its stack trace, so this block
		' passes errors through unchanged.
		Try
			ValidaDadosNotNull(objQuestionarioPocketInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Valida se os dados informados são característicos para exclusão
	''' </summary>
	''' <remarks>A exclusão de dados só será realizada mediante a validação da
	'''    Chave Primária</remarks>
	''' <history>
	''' [ ] 07/13/2010 - First Code
	''' </history>
	Private Sub ValidaDELETE(ByVal Identificador_qtp As String, NumForm_qtp As Int16)

	End Sub

	''' <summary>
	''' Valida se os campos que nao pode ser nulos estão realmente com valores
	''' diferentes de nulos
	''' </summary>
	''' <param name="objQuestionarioPocketInfo">informações a serem validadas</param>
	''' <remarks></remarks>
	''' <exception cref="ExceptionValoresInvalidos">Levanta uma exceção caso alguma
	'''    informação necessária não tenha sido informdada</exception>
	''' <history>
	''' [ ] 07/13/2010 - First Code
	''' </history>
	Private Sub ValidaDadosNotNull(ByVal objQuestionarioPocketInfo As QuestionarioPocketInfo)
		' Required fields are Identificador_qtp, UsrCad_qtp and DataCad_qtp. Every missing name is
		' collected before throwing, so one ExceptionValoresInvalidos lists all of them, e.g.
		' "Identificador_qtp,DataCad_qtp," with the trailing comma.
		Dim _itens As String
		_itens = ""
		Try
			If objQuestionarioPocketInfo.Identificador_qtp Is Nothing Then _itens &= "Identificador_qtp,"
			If objQuestionarioPocketInfo.UsrCad_qtp Is Nothing Then _itens &= "UsrCad_qtp,"
			If objQuestionarioPocketInfo.DataCad_qtp = "#12:00:00 AM#" Then _itens &= "DataCad_qtp,"
			If _itens <> "" Then
				Throw New ExceptionValoresInvalidos("", _itens)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
    Public Overloads Sub AddNew(ByVal objQuestionarioPocketInfo As QuestionarioPocketInfo)
        Try
            ' Validation comes first so no row is added or changed when required data is missing.
            ValidaDados(objQuestionarioPocketInfo)

            ' RowCount is used as a Boolean: any nonzero count is True. When a loaded row has the
            ' same key, it becomes current and is overwritten; otherwise a new row is added.
            If Me.RowCount Then
                Me.FindByPrimaryKey(objQuestionarioPocketInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Me.NumForm_qtp = objQuestionarioPocketInfo.NumForm_qtp
            Me.Identificador_qtp = objQuestionarioPocketInfo.Identificador_qtp
            Me.UsrCad_qtp = objQuestionarioPocketInfo.UsrCad_qtp

            ' Optional columns that are null in the Info object are set null here, so an
            ' overwritten row does not keep its old value.
            If objQuestionarioPocketInfo.IsColumnNull(objQuestionarioPocketInfo.ColumnNames.UsrResp_qtp) Then
                Me.SetColumnNull(objQuestionarioPocketInfo.ColumnNames.UsrResp_qtp)
            Else
                Me.UsrResp_qtp = objQuestionarioPocketInfo.UsrResp_qtp
            End If

            Me.DataCad_qtp = objQuestionarioPocketInfo.DataCad_qtp

            If objQuestionarioPocketInfo.IsColumnNull(objQuestionarioPocketInfo.ColumnNames.Obs_qtp) Then
                Me.SetColumnNull(objQuestionarioPocketInfo.ColumnNames.Obs_qtp)
            Else
                Me.Obs_qtp = objQuestionarioPocketInfo.Obs_qtp
            End If

            If objQuestionarioPocketInfo.IsColumnNull(objQuestionarioPocketInfo.ColumnNames.DataImportacao_qtp) Then
                Me.SetColumnNull(objQuestionarioPocketInfo.ColumnNames.DataImportacao_qtp)
            Else
                Me.DataImportacao_qtp = objQuestionarioPocketInfo.DataImportacao_qtp
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
	''' <summary>
	''' Insere um registro na tabela
	''' </summary>
	''' <param name="objQuestionarioPocketInfo">informações a serem inseridas</param>
	''' <remarks>verifica se o usuario tem permissão de acessar o método
	'''    antes de dar prosseguimento.</remarks>
	''' <history>
	''' [ ] 07/13/2010 - First Code
	''' </history>
	Public Sub Insert(ByVal objQuestionarioPocketInfo As QuestionarioPocketInfo)
        Try
            ' Validation runs before the base insert, so invalid data is not passed on.
            ValidaDados(objQuestionarioPocketInfo)
            MyBase.Insert(objQuestionarioPocketInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

	''' <summary>
	''' Altera as informações de um registro da tabela
	''' </summary>
	''' <param name="objQuestionarioPocketInfo">informações a serem alteradas</param>
	''' <remarks>verifica se o usuario tem permissão de acessar o método
	'''    antes de dar prosseguimento.</remarks>
	''' <history>
	''' [ ] 07/13/2010 - First Code
	''' </history>
	Public Sub Alter(ByVal objQuestionarioPocketInfo As QuestionarioPocketInfo)
        Try
            ' Same validation as Insert, before the base update.
            ValidaDados(objQuestionarioPocketInfo)
            MyBase.Alter(objQuestionarioPocketInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

	''' <summary>
	''' Remove um registro da tabela
	''' </summary>
	''' <param name="Identificador_qtp">Identificador_qtp</param>
	''' <param name="NumForm_qtp">NumForm_qtp</param>
	''' <remarks>Caso o parâmetro for inválido, será levantada uma exceção
	'''    .Verifica se o usuario tem permissão de acessar o método
	'''    antes de dar prosseguimento.</remarks>
	''' <history>
	''' [ ] 07/13/2010 - First Code
	''' </history>
	Public Sub Delete(ByVal Identificador_qtp As String, _
					  ByVal NumForm_qtp As Int16)
        Try
            ValidaDELETE(Identificador_qtp, NumForm_qtp)

            ' Only the two key columns are set; they are all Delete needs to find the row.
            Dim objQuestionarioPocketInfo As New QuestionarioPocketInfo
            objQuestionarioPocketInfo.NumForm_qtp = NumForm_qtp
            objQuestionarioPocketInfo.Identificador_qtp = Identificador_qtp
            Me.Delete(objQuestionarioPocketInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
	''' <summary>
	''' Remove um registro da tabela
	''' </summary>
	''' <param name="objQuestionarioPocketInfo">informações a serem alteradas</param>
	''' <remarks>Caso o parâmetro for inválido, será levantada uma exceção
	'''    .Verifica se o usuario tem permissão de acessar o método
	'''    antes de dar prosseguimento.</remarks>
	''' <history>
	''' [ ] 07/13/2010 - First Code
	''' </history>
	Public Sub Delete(ByVal objQuestionarioPocketInfo As QuestionarioPocketInfo)
        'cria o obj de acesso a dados
        Dim objDados As New QuestionarioPocket
        Try
            ValidaDELETE(objQuestionarioPocketInfo.Identificador_qtp, objQuestionarioPocketInfo.NumForm_qtp)

            ' The table row is deleted first; the rest removes the matching row from the rows
            ' loaded in this entity.
            MyBase.Delete(objQuestionarioPocketInfo)

            If Me.RowCount Then

                ' FindByPrimaryKey moves the cursor, so position and filter are saved here and
                ' restored after.
                Me.ArmazenarPosicaoEFiltro()

                Dim objInfo As New QuestionarioPocketInfo
                objInfo.NumForm_qtp = objQuestionarioPocketInfo.NumForm_qtp
                objInfo.Identificador_qtp = objQuestionarioPocketInfo.Identificador_qtp

                Me.FindByPrimaryKey(objInfo)

                ' The row may not be among the loaded rows; then only the table delete applies.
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
	''' Recupera um registro completo da tabela
	''' </summary>
	''' <returns>registro consultado</returns>
	''' <remarks></remarks>
	''' <history>
	''' [ ] 07/13/2010 - First Code
	''' </history>
	Public Overloads Function GetInfoData() As QuestionarioPocketInfo
		Dim objQuestionarioPocketInfo As New QuestionarioPocketInfo()
		' With BOF or EOF true there is no current row, and a new, empty object is returned.
		If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
			objQuestionarioPocketInfo.NumForm_qtp = NumForm_qtp
			objQuestionarioPocketInfo.Identificador_qtp = Identificador_qtp
			objQuestionarioPocketInfo.UsrCad_qtp = UsrCad_qtp

			' Null optional columns are not copied, leaving the Info object's own value for them.
			If Not Me.IsColumnNull("UsrResp_qtp") Then
				objQuestionarioPocketInfo.UsrResp_qtp = UsrResp_qtp
			End If

			objQuestionarioPocketInfo.DataCad_qtp = DataCad_qtp

			If Not Me.IsColumnNull("Obs_qtp") Then
				objQuestionarioPocketInfo.Obs_qtp = Obs_qtp
			End If

			If Not Me.IsColumnNull("DataImportacao_qtp") Then
				objQuestionarioPocketInfo.DataImportacao_qtp = DataImportacao_qtp
			End If

		End If

		Return objQuestionarioPocketInfo
	End Function
#End Region
End Class
