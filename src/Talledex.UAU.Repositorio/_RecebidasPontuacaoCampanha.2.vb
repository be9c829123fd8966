' Wraps the generated entity with validation and row-level operations for
' RecebidasPontuacaoCampanha records. AddNew, Insert and Alter run ValidaDados before handing the
' data object to the base entity, while both Delete overloads run ValidaDELETE first. AddNew and
' the object overload of Delete also keep the recordset already loaded in this instance in step:
' AddNew reuses a loaded row with the same primary key, and Delete removes the matching loaded
' row. GetInfoData goes the other way, copying the current row into a new data object.
Imports System.ComponentModel.DataObjectAttribute
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System

Partial Public MustInherit Class _RecebidasPontuacaoCampanha
    ''' <summary>
    ''' Entry point for insert, alter and add validation; any validation exception is rethrown with
    ''' its original stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRecebidasPontuacaoCampanhaInfo As RecebidasPontuacaoCampanhaInfo)
        Try
            Me.ValidaDadosNotNull(objRecebidasPontuacaoCampanhaInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_rpc As Long)
    End Sub

    ''' <summary>
    ''' Error text is collected in StrErro, and a non-empty result is raised as
    ''' ExceptionValoresInvalidos so callers get one exception for all problems found.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRecebidasPontuacaoCampanhaInfo As RecebidasPontuacaoCampanhaInfo)
        Dim StrErro As String = ""
        Try

            If StrErro <> "" Then
                Throw New ExceptionValoresInvalidos("", StrErro)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


#Region "Metodos Publico AddNew,Insert,Update,Delete,GetInfoData"

    ''' <summary>
    ''' Either positions on a loaded row with the same primary key or appends a new one, then copies
    ''' the two non-key columns. Num_rpc is never assigned here, so the identity value stays under
    ''' the base entity's control. When no match is found, or nothing is loaded, a fresh row is
    ''' added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objRecebidasPontuacaoCampanhaInfo As RecebidasPontuacaoCampanhaInfo)
        Try
            Me.ValidaDados(objRecebidasPontuacaoCampanhaInfo)
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objRecebidasPontuacaoCampanhaInfo)
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            Me.NumRpd_rpc = objRecebidasPontuacaoCampanhaInfo.NumRpd_rpc
            Me.NumCd_rpc = objRecebidasPontuacaoCampanhaInfo.NumCd_rpc
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the data object's Num_rpc after the base insert, narrowed with CInt, which throws
    ''' OverflowException for keys outside the Integer range.
    ''' </summary>
    Public Overloads Function Insert(ByVal objRecebidasPontuacaoCampanhaInfo As RecebidasPontuacaoCampanhaInfo) As Integer
        Try
            Me.ValidaDados(objRecebidasPontuacaoCampanhaInfo)
            MyBase.Insert(objRecebidasPontuacaoCampanhaInfo)
            Return CInt(objRecebidasPontuacaoCampanhaInfo.Num_rpc)
        Catch ex As Exception
            Throw
        End Try
    End Function


    Public Overloads Sub Alter(ByVal objRecebidasPontuacaoCampanhaInfo As RecebidasPontuacaoCampanhaInfo)
        Try
            Me.ValidaDados(objRecebidasPontuacaoCampanhaInfo)
            MyBase.Alter(objRecebidasPontuacaoCampanhaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a key-only data object so the object overload can run the same delete and recordset
    ''' cleanup.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_rpc As Long)
        Try
            Me.ValidaDELETE(Num_rpc)
			Dim objRecebidasPontuacaoCampanhaInfo As RecebidasPontuacaoCampanhaInfo = New RecebidasPontuacaoCampanhaInfo
            objRecebidasPontuacaoCampanhaInfo.Num_rpc = Num_rpc
            Me.Delete(objRecebidasPontuacaoCampanhaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base entity first, then drops the matching row from the loaded recordset
    ''' so it no longer shows the deleted record. The search uses a data object holding only the
    ''' key, and the saved position and filter are restored afterwards, so the caller's cursor and
    ''' filter survive the lookup.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objRecebidasPontuacaoCampanhaInfo As RecebidasPontuacaoCampanhaInfo)
        Dim objRecebidasPontuacaoCampanham As RecebidasPontuacaoCampanha = New RecebidasPontuacaoCampanha
        Try
            Me.ValidaDELETE(objRecebidasPontuacaoCampanhaInfo.Num_rpc)
            MyBase.Delete(objRecebidasPontuacaoCampanhaInfo)
            If Me.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
				Dim objRecebidasPontuacaoCampanhaInfoPk As RecebidasPontuacaoCampanhaInfo = New RecebidasPontuacaoCampanhaInfo
                objRecebidasPontuacaoCampanhaInfoPk.Num_rpc = objRecebidasPontuacaoCampanhaInfo.Num_rpc
                MyBase.FindByPrimaryKey(objRecebidasPontuacaoCampanhaInfoPk)
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As RecebidasPontuacaoCampanhaInfo
        Dim objRecebidasPontuacaoCampanhaInfo As RecebidasPontuacaoCampanhaInfo = New RecebidasPontuacaoCampanhaInfo
        ' With no current row, where BOF or EOF is set, it yields a data object with default
        ' values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objRecebidasPontuacaoCampanhaInfo.Num_rpc = Me.Num_rpc
            objRecebidasPontuacaoCampanhaInfo.NumRpd_rpc = Me.NumRpd_rpc
            objRecebidasPontuacaoCampanhaInfo.NumCd_rpc = Me.NumCd_rpc
        End If
        Return objRecebidasPontuacaoCampanhaInfo
    End Function

#End Region
End Class
