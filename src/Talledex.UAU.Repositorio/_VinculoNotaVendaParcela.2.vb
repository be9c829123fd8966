' Adds validation and insert, alter, delete and read helpers on top of the base record set for
' _VinculoNotaVendaParcela. Each write path calls ValidaDados first and then hands the info object
' to the matching MyBase method. AddNew reuses the loaded row that matches the primary key when
' there is one. Delete removes the record through the base and then drops the same row from the
' loaded view without losing the caller's position or filter. GetInfoData copies the current row
' back into an info object.
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Class _VinculoNotaVendaParcela


#Region " Validacao Dados "

    ''' <summary>
    ''' Single validation entry point shared by AddNew, Insert and Alter, so new checks added here
    ''' reach all three.
    ''' </summary>
    Private Sub ValidaDados(ByVal objVinculoNotaVendaParcelaInfo As VinculoNotaVendaParcelaInfo)
        Try
            ValidaDadosNotNull(objVinculoNotaVendaParcelaInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal Num_vnvp As Integer)
        Try
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Collects every missing required field before throwing, so the caller sees all problems at
    ''' once rather than only the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVinculoNotaVendaParcelaInfo As VinculoNotaVendaParcelaInfo)
        Dim Erro As String = ""

        Try
            If objVinculoNotaVendaParcelaInfo.ObraVend_vnvp Is Nothing Then
                Erro += "ObraVend_vnvp,"
            End If
            If objVinculoNotaVendaParcelaInfo.TipoParc_vnvp Is Nothing Then
                Erro += "TipoParc_vnvp,"
            End If
            If objVinculoNotaVendaParcelaInfo.UsrCad_vnvp Is Nothing Then
                Erro += "UsrCad_vnvp,"
            End If
            ' The date is not tested with Is Nothing like the others; it is flagged when it equals
            ' the midnight value written as a string literal.
            If objVinculoNotaVendaParcelaInfo.DataCad_vnvp = "#12:00:00 AM#" Then
                Erro += "DataCad_vnvp,"
            End If

            ' Example: with ObraVend_vnvp and UsrCad_vnvp both Nothing, Erro is
            ' "ObraVend_vnvp,UsrCad_vnvp," (trailing comma kept), and one
            ' ExceptionValoresInvalidos carries that list.
            If Erro <> "" Then
                Throw New ExceptionValoresInvalidos("", Erro)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region " Comando Inserir "

    ''' <summary>
    ''' Writes into the loaded set rather than straight to the store. If a row with the same primary
    ''' key is already loaded, that row becomes current and is overwritten instead of a duplicate
    ''' being added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objVinculoNotaVendaParcelaInfo As VinculoNotaVendaParcelaInfo)
        Try
            ValidaDados(objVinculoNotaVendaParcelaInfo)
            ' RowCount is used as a Boolean, so any nonzero count takes the lookup branch and zero
            ' skips straight to adding.
            If Me.RowCount Then
                Me.FindByPrimaryKey(objVinculoNotaVendaParcelaInfo)
                ' EOF after the lookup means no row matched the key, so only then is a fresh row
                ' added; otherwise the found row stays current.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Num_vnvp is not assigned here, so the key column keeps whatever the found or new row
            ' already holds.
            Me.Empresa_vnvp = objVinculoNotaVendaParcelaInfo.Empresa_vnvp
            Me.NumNF_vnvp = objVinculoNotaVendaParcelaInfo.NumNF_vnvp
            Me.ObraVend_vnvp = objVinculoNotaVendaParcelaInfo.ObraVend_vnvp
            Me.NumVend_vnvp = objVinculoNotaVendaParcelaInfo.NumVend_vnvp
            Me.NumParc_vnvp = objVinculoNotaVendaParcelaInfo.NumParc_vnvp
            Me.NumParcGer_vnvp = objVinculoNotaVendaParcelaInfo.NumParcGer_vnvp
            Me.TipoParc_vnvp = objVinculoNotaVendaParcelaInfo.TipoParc_vnvp
            Me.UsrCad_vnvp = objVinculoNotaVendaParcelaInfo.UsrCad_vnvp
            Me.DataCad_vnvp = objVinculoNotaVendaParcelaInfo.DataCad_vnvp
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function Insert(ByVal objVinculoNotaVendaParcelaInfo As VinculoNotaVendaParcelaInfo) As Integer
        Try
            ValidaDados(objVinculoNotaVendaParcelaInfo)
            MyBase.Insert(objVinculoNotaVendaParcelaInfo)

            ' The returned key is read from the info after MyBase.Insert, so it is whatever value
            ' the object holds once the base insert returns.
            Return objVinculoNotaVendaParcelaInfo.Num_vnvp
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region " Comando Alterar "

    Public Sub Alter(ByVal objVinculoNotaVendaParcelaInfo As VinculoNotaVendaParcelaInfo)
        Try
            ValidaDados(objVinculoNotaVendaParcelaInfo)
            MyBase.Alter(objVinculoNotaVendaParcelaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region " Comando Apagar "

    ''' <summary>
    ''' Builds an info that carries only the key, which is all the other Delete overload reads.
    ''' </summary>
    Public Sub Delete(ByVal Num_vnvp As Integer)
        Try
            ValidaDELETE(Num_vnvp)
            Dim InfoPrimaryKey As New VinculoNotaVendaParcelaInfo
            InfoPrimaryKey.Num_vnvp = Num_vnvp
            Me.Delete(InfoPrimaryKey)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objVinculoNotaVendaParcelaInfo As VinculoNotaVendaParcelaInfo)
        Dim objBusiness As New VinculoNotaVendaParcela

        Try
            ValidaDELETE(objVinculoNotaVendaParcelaInfo.Num_vnvp)
            MyBase.Delete(objVinculoNotaVendaParcelaInfo)
            If Me.RowCount Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' restored after, so the caller's view is left where it was.
                ArmazenarPosicaoEFiltro()
                Dim InfoPrimaryKey As New VinculoNotaVendaParcelaInfo
                InfoPrimaryKey.Num_vnvp = objVinculoNotaVendaParcelaInfo.Num_vnvp
                Me.FindByPrimaryKey(InfoPrimaryKey)

                If Me.DefaultView.EOF = False Then
                    ' Only the current row is deleted and accepted, so the local removal matches
                    ' the delete already sent through MyBase and does not remain as a pending
                    ' change.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region " Funções Auxiliares "

    ''' <summary>
    ''' With no current row, where BOF or EOF holds, this returns an info with default values
    ''' instead of Nothing.
    ''' </summary>
    Public Function GetInfoData() As VinculoNotaVendaParcelaInfo

        Dim objVinculoNotaVendaParcelaInfo As New VinculoNotaVendaParcelaInfo

        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            ' Unlike AddNew, Num_vnvp is copied, so the returned info can be passed straight to
            ' Delete, which needs only that key.
            objVinculoNotaVendaParcelaInfo.Num_vnvp = Me.Num_vnvp
            objVinculoNotaVendaParcelaInfo.Empresa_vnvp = Me.Empresa_vnvp
            objVinculoNotaVendaParcelaInfo.NumNF_vnvp = Me.NumNF_vnvp
            objVinculoNotaVendaParcelaInfo.ObraVend_vnvp = Me.ObraVend_vnvp
            objVinculoNotaVendaParcelaInfo.NumVend_vnvp = Me.NumVend_vnvp
            objVinculoNotaVendaParcelaInfo.NumParc_vnvp = Me.NumParc_vnvp
            objVinculoNotaVendaParcelaInfo.NumParcGer_vnvp = Me.NumParcGer_vnvp
            objVinculoNotaVendaParcelaInfo.TipoParc_vnvp = Me.TipoParc_vnvp
            objVinculoNotaVendaParcelaInfo.UsrCad_vnvp = Me.UsrCad_vnvp
            objVinculoNotaVendaParcelaInfo.DataCad_vnvp = Me.DataCad_vnvp
        End If

        Return objVinculoNotaVendaParcelaInfo

    End Function

#End Region

End Class
