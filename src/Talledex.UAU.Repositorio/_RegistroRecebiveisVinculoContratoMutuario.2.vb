' Validates, upserts, deletes and reads back one RegistroRecebiveisVinculoContratoMutuarioInfo
' against the rows this entity holds. Every write path runs ValidaDados first, so a missing
' required field throws before any row or command is touched. AddNew updates the matching
' in-memory row or appends one, then copies all eight fields onto the current row. Delete by key
' builds a key-only info and passes it to the info overload, which deletes through the base class
' and then drops the same row from the loaded view without losing the caller's position or filter.
' GetInfoData reverses AddNew by copying the current row into a fresh info.
Partial Public Class _RegistroRecebiveisVinculoContratoMutuario

    ''' <summary>
    ''' Single entry point for validation used by AddNew, Insert and Alter; the catch only rethrows
    ''' with Throw, so the original stack trace reaches the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRegistroRecebiveisVinculoContratoMutuarioInfo As RegistroRecebiveisVinculoContratoMutuarioInfo)
        Try
            ValidaDadosNotNull(objRegistroRecebiveisVinculoContratoMutuarioInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal Num_rrvcm As Long)

    End Sub

    ''' <summary>
    ''' Gathers every failing field before throwing, so one exception names them all. For example,
    ''' with UserCad_rrmc and PayloadBody_rrmc both Nothing, the message argument is
    ''' "UserCad_rrmc,PayloadBody_rrmc," with a trailing comma. Num_rrvcm and CodPes_rrmc are not
    ''' checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRegistroRecebiveisVinculoContratoMutuarioInfo As RegistroRecebiveisVinculoContratoMutuarioInfo)
        Dim erro As String
        erro = ""
        Try

            ' A DataCad_rrmc equal to the midnight value built from this literal counts as
            ' missing.
            If objRegistroRecebiveisVinculoContratoMutuarioInfo.DataCad_rrmc = CDate("#12:00:00 AM#") Then
                erro = erro + "DataCad_rrmc,"
            End If
            If objRegistroRecebiveisVinculoContratoMutuarioInfo.UserCad_rrmc Is Nothing Then
                erro = erro + "UserCad_rrmc,"
            End If
            If objRegistroRecebiveisVinculoContratoMutuarioInfo.RefExtEmpreendimento_rrmc Is Nothing Then
                erro = erro + "RefExtEmpreendimento_rrmc,"
            End If
            If objRegistroRecebiveisVinculoContratoMutuarioInfo.RefExtContrato_rrmc Is Nothing Then
                erro = erro + "RefExtContrato_rrmc,"
            End If
            If objRegistroRecebiveisVinculoContratoMutuarioInfo.PayloadBody_rrmc Is Nothing Then
                erro = erro + "PayloadBody_rrmc,"
            End If
            If objRegistroRecebiveisVinculoContratoMutuarioInfo.PayloadResponse_rrmc Is Nothing Then
                erro = erro + "PayloadResponse_rrmc,"
            End If

            ' An empty erro means every check passed; ExceptionValoresInvalidos gets an empty
            ' first argument and the comma-separated field list as its second.
            If erro <> "" Then
                Throw New ExceptionValoresInvalidos("", erro)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#Region "Metodos de Alteração da Base de Dados"

    ''' <summary>
    ''' Acts as an upsert on the loaded rows. If a row with the same key is loaded, its fields are
    ''' overwritten; otherwise a new row is appended. For example, with a row keyed 5 loaded, an
    ''' info with Num_rrvcm 5 updates that row, while 7 adds a second row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objRegistroRecebiveisVinculoContratoMutuarioInfo As RegistroRecebiveisVinculoContratoMutuarioInfo)

        Try
            ValidaDados(objRegistroRecebiveisVinculoContratoMutuarioInfo)

            Dim bNovo As Boolean

            ' FindByPrimaryKey is only tried when rows are loaded; on an empty set a new row is
            ' always appended. EOF after the search means no row matched the key.
            If MyBase.RowCount <> 0 Then

                MyBase.FindByPrimaryKey(objRegistroRecebiveisVinculoContratoMutuarioInfo)
                bNovo = Me.DefaultView.EOF

                If bNovo Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If

            ' These assignments go to whichever row is current: the one FindByPrimaryKey landed
            ' on, or the one MyBase.AddNew just created. Moving the cursor between the search and
            ' here would overwrite a different row.
            Me.Num_rrvcm = objRegistroRecebiveisVinculoContratoMutuarioInfo.Num_rrvcm
            Me.DataCad_rrmc = objRegistroRecebiveisVinculoContratoMutuarioInfo.DataCad_rrmc
            Me.UserCad_rrmc = objRegistroRecebiveisVinculoContratoMutuarioInfo.UserCad_rrmc
            Me.CodPes_rrmc = objRegistroRecebiveisVinculoContratoMutuarioInfo.CodPes_rrmc
            Me.RefExtEmpreendimento_rrmc = objRegistroRecebiveisVinculoContratoMutuarioInfo.RefExtEmpreendimento_rrmc
            Me.RefExtContrato_rrmc = objRegistroRecebiveisVinculoContratoMutuarioInfo.RefExtContrato_rrmc
            Me.PayloadBody_rrmc = objRegistroRecebiveisVinculoContratoMutuarioInfo.PayloadBody_rrmc
            Me.PayloadResponse_rrmc = objRegistroRecebiveisVinculoContratoMutuarioInfo.PayloadResponse_rrmc
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same validation as AddNew, then the base Insert receives the whole info object.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objRegistroRecebiveisVinculoContratoMutuarioInfo As RegistroRecebiveisVinculoContratoMutuarioInfo)

        Try
            ValidaDados(objRegistroRecebiveisVinculoContratoMutuarioInfo)
            MyBase.Insert(objRegistroRecebiveisVinculoContratoMutuarioInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub
	
    ''' <summary>
    ''' Runs the same required-field checks as Insert before the base Alter is called.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objRegistroRecebiveisVinculoContratoMutuarioInfo As RegistroRecebiveisVinculoContratoMutuarioInfo)

        Try

            ValidaDados(objRegistroRecebiveisVinculoContratoMutuarioInfo)
            MyBase.Alter(objRegistroRecebiveisVinculoContratoMutuarioInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Only Num_rrvcm is set on the info it builds, which is all the info overload reads.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_rrvcm As Long)

        Try

            ValidaDELETE(Num_rrvcm)

            Dim objRegistroRecebiveisVinculoContratoMutuarioInfo As New RegistroRecebiveisVinculoContratoMutuarioInfo
            objRegistroRecebiveisVinculoContratoMutuarioInfo.Num_rrvcm = Num_rrvcm

            Delete(objRegistroRecebiveisVinculoContratoMutuarioInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Overloads Sub Delete(ByVal objRegistroRecebiveisVinculoContratoMutuarioInfo As RegistroRecebiveisVinculoContratoMutuarioInfo)
        Dim  objRegistroRecebiveisVinculoContratoMutuario As New RegistroRecebiveisVinculoContratoMutuario
        Try

            ValidaDELETE(objRegistroRecebiveisVinculoContratoMutuarioInfo.Num_rrvcm)
            ' After the base delete, the same row is also removed from the in-memory rows when any
            ' are loaded, so later reads from this entity no longer show it.
            MyBase.Delete(objRegistroRecebiveisVinculoContratoMutuarioInfo)

            If MyBase.RowCount <> 0 Then

                ' FindByPrimaryKey moves the cursor and may change the filter, so both are saved
                ' first and restored at the end, leaving the caller where it was.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim pkRegistroRecebiveisVinculoContratoMutuarioInfo As New RegistroRecebiveisVinculoContratoMutuarioInfo

                pkRegistroRecebiveisVinculoContratoMutuarioInfo.Num_rrvcm = objRegistroRecebiveisVinculoContratoMutuarioInfo.Num_rrvcm

                MyBase.FindByPrimaryKey(pkRegistroRecebiveisVinculoContratoMutuarioInfo)

                If Not Me.DefaultView.EOF Then			
                    ' Only the current row is deleted and then accepted, so no other pending
                    ' change in the set is committed by this call.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try 

    End Sub
#End Region 

    ''' <summary>
    ''' Copies the current row's eight fields into a new info. Combined with AddNew(info) this
    ''' round-trips a row through an info object.
    ''' </summary>
    Public Function GetInfoData() As RegistroRecebiveisVinculoContratoMutuarioInfo

        Dim objRegistroRecebiveisVinculoContratoMutuarioInfo As New RegistroRecebiveisVinculoContratoMutuarioInfo

        ' With no current row, where BOF or EOF is set, no field is read and the info keeps its
        ' default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objRegistroRecebiveisVinculoContratoMutuarioInfo.Num_rrvcm = Me.Num_rrvcm
            objRegistroRecebiveisVinculoContratoMutuarioInfo.DataCad_rrmc = Me.DataCad_rrmc
            objRegistroRecebiveisVinculoContratoMutuarioInfo.UserCad_rrmc = Me.UserCad_rrmc
            objRegistroRecebiveisVinculoContratoMutuarioInfo.CodPes_rrmc = Me.CodPes_rrmc
            objRegistroRecebiveisVinculoContratoMutuarioInfo.RefExtEmpreendimento_rrmc = Me.RefExtEmpreendimento_rrmc
            objRegistroRecebiveisVinculoContratoMutuarioInfo.RefExtContrato_rrmc = Me.RefExtContrato_rrmc
            objRegistroRecebiveisVinculoContratoMutuarioInfo.PayloadBody_rrmc = Me.PayloadBody_rrmc
            objRegistroRecebiveisVinculoContratoMutuarioInfo.PayloadResponse_rrmc = Me.PayloadResponse_rrmc
        End If

        Return objRegistroRecebiveisVinculoContratoMutuarioInfo

    End Function
End Class
