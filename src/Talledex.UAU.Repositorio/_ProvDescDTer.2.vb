' Keeps a loaded row set and its backing store in step for records keyed by CodProvDesc_PDDTer,
' DataFolha_PDDTer and NumCapRH_PDDTer. Every write first goes through ValidaDados, which throws
' ExceptionValoresInvalidos naming the required fields that are empty. Insert and Alter then pass
' the info object to the base class. AddNew fills the row set itself, reusing a loaded row that
' has the same key. Delete removes the record through the base class and then drops the matching
' loaded row, and GetInfoData reads the current row back into an info object.
Imports UAUADODB
Imports Talledex.UAU.DAL

Partial Public Class _ProvDescDTer
 
    Private Sub ValidaDados(ByVal objProvDescDTerInfo As ProvDescDTerInfo)
        Try
            ValidaDadosNotNull(objProvDescDTerInfo)
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its original stack trace, so
            ' callers see the validation error unchanged; the other catch blocks here work the
            ' same way.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodProvDesc_PDDTer As Short, ByVal DataFolha_PDDTer As Date, ByVal NumCapRH_PDDTer As Integer)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objProvDescDTerInfo As ProvDescDTerInfo)
        Dim mensagem As String = ""
        Try
            ' A folha date equal to the midnight default value counts as not given.
            If objProvDescDTerInfo.DataFolha_PDDTer = "#12:00:00 AM#" Then
                mensagem += "DataFolha_PDDTer,"
            End If
            If objProvDescDTerInfo.CredDeb_PDDTer Is Nothing Then
                mensagem += "CredDeb_PDDTer,"
            End If


            ' Each failed check adds its column name and a comma, so an info missing both fields
            ' gives the message "DataFolha_PDDTer,CredDeb_PDDTer,".
            If mensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", mensagem)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub AddNew(ByVal objProvDescDTerInfo As ProvDescDTerInfo)
        Try
            ValidaDados(objProvDescDTerInfo)

            ' With no rows loaded there is nothing to match, so a new row is always added.
            ' Otherwise a key match makes that row current, and the assignments below overwrite it
            ' rather than adding a duplicate.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objProvDescDTerInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If

            ' These assignments go to whichever row is current after the branch above, either the
            ' new row or the matched one.
            NumCapRH_PDDTer = objProvDescDTerInfo.NumCapRH_PDDTer
            DataFolha_PDDTer = objProvDescDTerInfo.DataFolha_PDDTer
            CodProvDesc_PDDTer = objProvDescDTerInfo.CodProvDesc_PDDTer
            CredDeb_PDDTer = objProvDescDTerInfo.CredDeb_PDDTer
            Valor_PDDTer = objProvDescDTerInfo.Valor_PDDTer
            Qtde_PDDTer = objProvDescDTerInfo.Qtde_PDDTer

            ' Optional columns are set to NULL when the info has them NULL, so a reused row does
            ' not keep its earlier value.
            If objProvDescDTerInfo.IsColumnNull(objProvDescDTerInfo.ColumnNames.DataPgto_PDDTer) Then
                Me.SetColumnNull(objProvDescDTerInfo.ColumnNames.DataPgto_PDDTer)
            Else
                DataPgto_PDDTer = objProvDescDTerInfo.DataPgto_PDDTer
            End If
            If objProvDescDTerInfo.IsColumnNull(objProvDescDTerInfo.ColumnNames.Cap_PDDTer) Then
                Me.SetColumnNull(objProvDescDTerInfo.ColumnNames.Cap_PDDTer)
            Else
                Cap_PDDTer = objProvDescDTerInfo.Cap_PDDTer
            End If
            Retencao_PDDTer = objProvDescDTerInfo.Retencao_PDDTer
            If objProvDescDTerInfo.IsColumnNull(objProvDescDTerInfo.ColumnNames.NumProc_PDDTer) Then
                Me.SetColumnNull(objProvDescDTerInfo.ColumnNames.NumProc_PDDTer)
            Else
                NumProc_PDDTer = objProvDescDTerInfo.NumProc_PDDTer
            End If
            If objProvDescDTerInfo.IsColumnNull(objProvDescDTerInfo.ColumnNames.CodESocial_PDDTer) Then
                Me.SetColumnNull(objProvDescDTerInfo.ColumnNames.CodESocial_PDDTer)
            Else
                CodESocial_PDDTer = objProvDescDTerInfo.CodESocial_PDDTer
            End If
        Catch ex As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Unlike AddNew, this leaves the loaded rows alone and hands the whole info to the base
    ''' insert.
    ''' </summary>
    Public Sub Insert(ByVal objProvDescDTerInfo As ProvDescDTerInfo)
        Try
            ValidaDados(objProvDescDTerInfo)
            MyBase.Insert(objProvDescDTerInfo)

        Catch ex As Exception

            Throw
        End Try
    End Sub

    Public Sub Alter(ByVal objProvDescDTerInfo As ProvDescDTerInfo)
        Try
            ValidaDados(objProvDescDTerInfo)
            MyBase.Alter(objProvDescDTerInfo)
        Catch ex As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info holding only the three key fields, which is all Delete(info) reads.
    ''' </summary>
    Public Sub Delete(ByVal CodProvDesc_PDDTer As Short, ByVal DataFolha_PDDTer As Date, ByVal NumCapRH_PDDTer As Integer)
        Try
            ValidaDELETE(CodProvDesc_PDDTer, DataFolha_PDDTer, NumCapRH_PDDTer)
            Dim objProvDescDTerInfo As ProvDescDTerInfo = New ProvDescDTerInfo()
            objProvDescDTerInfo.NumCapRH_PDDTer = NumCapRH_PDDTer
            objProvDescDTerInfo.DataFolha_PDDTer = DataFolha_PDDTer
            objProvDescDTerInfo.CodProvDesc_PDDTer = CodProvDesc_PDDTer
            Me.Delete(objProvDescDTerInfo)

        Catch ex As Exception

            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objProvDescDTerInfo As ProvDescDTerInfo)
        Dim objProvDescDTer As ProvDescDTer

        objProvDescDTer = New ProvDescDTer()

        Try

            ValidaDELETE(objProvDescDTerInfo.CodProvDesc_PDDTer, objProvDescDTerInfo.DataFolha_PDDTer, objProvDescDTerInfo.NumCapRH_PDDTer)

            ' The base delete runs first. The loaded rows are then updated so they no longer show
            ' the removed record.
            MyBase.Delete(objProvDescDTerInfo)

            ' With no rows loaded there is nothing to remove locally.
            If Me.RowCount <> 0 Then

                ' The key search below changes the current position, so whatever state this call
                ' saves is put back after the search, whether or not a row matched.
                ArmazenarPosicaoEFiltro()
                Dim objProvDescDTerInfoFind = New ProvDescDTerInfo()

                objProvDescDTerInfoFind.NumCapRH_PDDTer = objProvDescDTerInfo.NumCapRH_PDDTer
                objProvDescDTerInfoFind.DataFolha_PDDTer = objProvDescDTerInfo.DataFolha_PDDTer
                objProvDescDTerInfoFind.CodProvDesc_PDDTer = objProvDescDTerInfo.CodProvDesc_PDDTer

                Me.FindByPrimaryKey(objProvDescDTerInfoFind)

                If Not Me.DefaultView.EOF Then
                    ' Both the delete and the accept are limited to the current, matched row, so
                    ' pending changes on other rows are not touched.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception

            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info. Nothing is copied when the view is at BOF or EOF,
    ''' and the empty info is returned. NULL columns are left unset on the info.
    ''' </summary>
    Public Function GetInfoData() As ProvDescDTerInfo
        Dim objProvDescDTerInfoData As ProvDescDTerInfo
        objProvDescDTerInfoData = New ProvDescDTerInfo

        ' The cursor can sit before the first row as well as after the last, and neither position
        ' has a row to read.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objProvDescDTerInfoData.NumCapRH_PDDTer = NumCapRH_PDDTer
            objProvDescDTerInfoData.DataFolha_PDDTer = DataFolha_PDDTer
            objProvDescDTerInfoData.CodProvDesc_PDDTer = CodProvDesc_PDDTer
            objProvDescDTerInfoData.CredDeb_PDDTer = CredDeb_PDDTer
            objProvDescDTerInfoData.Valor_PDDTer = Valor_PDDTer
            objProvDescDTerInfoData.Qtde_PDDTer = Qtde_PDDTer


            If Not Me.IsColumnNull("DataPgto_PDDTer") Then
                objProvDescDTerInfoData.DataPgto_PDDTer = DataPgto_PDDTer
            End If
            If Not Me.IsColumnNull("Cap_PDDTer") Then
                objProvDescDTerInfoData.Cap_PDDTer = Cap_PDDTer
            End If
            ' Like the first six fields, Retencao_PDDTer is copied without a null check. Only four
            ' columns are treated as nullable here, matching the four that AddNew sets to NULL.
            objProvDescDTerInfoData.Retencao_PDDTer = Retencao_PDDTer
            If Not Me.IsColumnNull("NumProc_PDDTer") Then
                objProvDescDTerInfoData.NumProc_PDDTer = NumProc_PDDTer
            End If
            If Not Me.IsColumnNull("CodESocial_PDDTer") Then
                objProvDescDTerInfoData.CodESocial_PDDTer = CodESocial_PDDTer
            End If
        End If

        Return objProvDescDTerInfoData
    End Function

End Class
