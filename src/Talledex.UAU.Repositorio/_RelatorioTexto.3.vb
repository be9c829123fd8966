' Keeps a locally held set of report-text rows in step with RelatorioTextoInfo objects, and checks
' the two text fields before any add, insert or alter. AddNew either appends a row or reuses the
' row found by primary key, then copies every field from the info object into the current row.
' Insert, Alter and Delete pass the info object to the base class. Delete also removes the
' matching local row, saving and then restoring the cursor position and filter around that step.
' GetInfoData reads the current row back into a new info object, so its result depends on where
' earlier searches or edits left the cursor.
Partial Public MustInherit Class _RelatorioTexto

#Region "DAL-Validar"

    ''' <summary>
    ''' Only the not-null check runs here, and any exception it raises reaches AddNew, Insert or
    ''' Alter unchanged.
    ''' </summary>
    Private Sub ValidaDados(objRelatorioTextoInfo As RelatorioTextoInfo)
        Try
            ValidaDadosNotNull(objRelatorioTextoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(IntExtCons_reltxt As Byte, IntExtEstrut_reltxt As Byte, NumCons_reltxt As Integer, NumEcg_reltxt As Integer, NumEtc_reltxt As Integer, Num_reltxt As Integer)

    End Sub

    ''' <summary>
    ''' Collects the name of each required field that is Nothing into a comma-terminated list and
    ''' throws only once. For example, with both fields missing the list is
    ''' "Designer_reltxt,Descricao_reltxt,". With both fields set, nothing is thrown.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objRelatorioTextoInfo As RelatorioTextoInfo)
        Dim strMsg As String = ""
        Try
        If objRelatorioTextoInfo.Designer_reltxt Is Nothing Then strMsg += "Designer_reltxt,"
        If objRelatorioTextoInfo.Descricao_reltxt Is Nothing Then strMsg += "Descricao_reltxt,"

            If strMsg <> "" Then
                Throw (New ExceptionValoresInvalidos("", strMsg))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "AddNewInsert/Update/Delete/Alter"
    Public Overloads Sub AddNew(objRelatorioTextoInfo As RelatorioTextoInfo)
        Try
            ValidaDados(objRelatorioTextoInfo)
            ' With no rows loaded there is nothing to search, so a new row is appended directly.
            ' Otherwise the primary-key search decides whether an existing row is reused.
            If RowCount = 0 Then
                MyBase.AddNew()
            Else
                FindByPrimaryKey(objRelatorioTextoInfo)
                ' EOF after the search means no row matched the key, so a new row is added. When a
                ' match is found, that row stays current and is overwritten below, so repeated
                ' AddNew calls with the same key do not create duplicate rows.
                If (DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            End If
            ' These assignments go to whichever row is current: either the newly added row or the
            ' one located by FindByPrimaryKey.
            Me.NumEtc_reltxt = objRelatorioTextoInfo.NumEtc_reltxt
            Me.Num_reltxt = objRelatorioTextoInfo.Num_reltxt
            Me.Designer_reltxt = objRelatorioTextoInfo.Designer_reltxt
            Me.NumCons_reltxt = objRelatorioTextoInfo.NumCons_reltxt
            Me.NumEcg_reltxt = objRelatorioTextoInfo.NumEcg_reltxt
            Me.Descricao_reltxt = objRelatorioTextoInfo.Descricao_reltxt
            Me.IntExtCons_reltxt = objRelatorioTextoInfo.IntExtCons_reltxt
            Me.IntExtEstrut_reltxt = objRelatorioTextoInfo.IntExtEstrut_reltxt
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Insert(objRelatorioTextoInfo As RelatorioTextoInfo)
        Try
            ValidaDados(objRelatorioTextoInfo)
            ' Validation runs first, so an info object missing Designer_reltxt or Descricao_reltxt
            ' never reaches the base insert.
            MyBase.Insert(objRelatorioTextoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
	
    Public Overloads Sub Alter(objRelatorioTextoInfo As RelatorioTextoInfo)
       Try
            ValidaDados(objRelatorioTextoInfo)
            ' The same null check used by Insert runs before the base alteration.
            MyBase.Alter(objRelatorioTextoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(IntExtCons_reltxt As Byte, IntExtEstrut_reltxt As Byte, NumCons_reltxt As Integer, NumEcg_reltxt As Integer, NumEtc_reltxt As Integer, Num_reltxt As Integer)
        Try
            ValidaDELETE(IntExtCons_reltxt, IntExtEstrut_reltxt, NumCons_reltxt, NumEcg_reltxt, NumEtc_reltxt, Num_reltxt)
            ' Only the six key fields are copied, because the overload below uses just these
            ' fields to delete the row and to search the local rows.
            Dim objRelatorioTextoInfo As New RelatorioTextoInfo()
            objRelatorioTextoInfo.NumEtc_reltxt = NumEtc_reltxt
            objRelatorioTextoInfo.Num_reltxt = Num_reltxt
            objRelatorioTextoInfo.NumCons_reltxt = NumCons_reltxt
            objRelatorioTextoInfo.NumEcg_reltxt = NumEcg_reltxt
            objRelatorioTextoInfo.IntExtCons_reltxt = IntExtCons_reltxt
            objRelatorioTextoInfo.IntExtEstrut_reltxt = IntExtEstrut_reltxt
            Me.Delete(objRelatorioTextoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
	
    Public Overloads Sub Delete(objRelatorioTextoInfo As RelatorioTextoInfo)
        Dim objRelatorioTexto As New RelatorioTexto
        Try
            ValidaDELETE(objRelatorioTextoInfo.IntExtCons_reltxt, objRelatorioTextoInfo.IntExtEstrut_reltxt, objRelatorioTextoInfo.NumCons_reltxt, objRelatorioTextoInfo.NumEcg_reltxt, objRelatorioTextoInfo.NumEtc_reltxt, objRelatorioTextoInfo.Num_reltxt)
            ' The base deletion runs first. The local row is removed afterward only when rows are
            ' loaded, so an empty set skips the search entirely.
            MyBase.Delete(objRelatorioTextoInfo)

            If Not RowCount = 0 Then
    ' Armazena a posição e o Filtro atual para não afetar o BookMark
                ArmazenarPosicaoEFiltro()

    ' Não pode usar a primeira chave primária caso contrário 
    ' poderá estar deletando mais de um registro 
                Dim objRelatorioTextoInfoAux As New RelatorioTextoInfo()
                objRelatorioTextoInfoAux.NumEtc_reltxt = objRelatorioTextoInfo.NumEtc_reltxt
                objRelatorioTextoInfoAux.Num_reltxt = objRelatorioTextoInfo.Num_reltxt
                objRelatorioTextoInfoAux.NumCons_reltxt = objRelatorioTextoInfo.NumCons_reltxt
                objRelatorioTextoInfoAux.NumEcg_reltxt = objRelatorioTextoInfo.NumEcg_reltxt
                objRelatorioTextoInfoAux.IntExtCons_reltxt = objRelatorioTextoInfo.IntExtCons_reltxt
                objRelatorioTextoInfoAux.IntExtEstrut_reltxt = objRelatorioTextoInfo.IntExtEstrut_reltxt
                MyBase.FindByPrimaryKey(objRelatorioTextoInfoAux)

    ' Se tiver algum registro deleta, senão ignora e restaura a última posição 
                If (Not DefaultView.EOF()) Then
                    ' Both calls act only on the current row, the one the key search found, so
                    ' other loaded rows are left as they were.
                    DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
    ' Restaura a posição e o Filtro atual para não afetar o BookMark
                RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region	

#Region "GetInfoData"
    ''' <summary>
    ''' Always returns a new object, never Nothing. When there is no current row, its fields keep
    ''' their default values, so a Nothing check cannot detect a missing row.
    ''' </summary>
    Public Function GetInfoData() As RelatorioTextoInfo
        Dim objRelatorioTextoInfo As New RelatorioTextoInfo
        ' Se EOF ou BOF for True, então não retornará nenhum registro. Portando
        ' teste primeiro se o RecordSet tem registro corrente para evitar o erro de que não
        ' possui registro corrente
        If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
            '  Atribui os valores das colunas do registro corrente ao objeto
            objRelatorioTextoInfo.NumEtc_reltxt = Me.NumEtc_reltxt
            objRelatorioTextoInfo.Num_reltxt = Me.Num_reltxt
            objRelatorioTextoInfo.Designer_reltxt = Me.Designer_reltxt
            objRelatorioTextoInfo.NumCons_reltxt = Me.NumCons_reltxt
            objRelatorioTextoInfo.NumEcg_reltxt = Me.NumEcg_reltxt
            objRelatorioTextoInfo.Descricao_reltxt = Me.Descricao_reltxt
            objRelatorioTextoInfo.IntExtCons_reltxt = Me.IntExtCons_reltxt
            objRelatorioTextoInfo.IntExtEstrut_reltxt = Me.IntExtEstrut_reltxt
        End If
        Return objRelatorioTextoInfo
    End Function
#End Region


End Class
