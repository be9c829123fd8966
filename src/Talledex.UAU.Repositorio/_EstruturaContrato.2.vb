' Adds input checks and conversion to and from EstruturaContratoInfo on top of the generated
' EstruturaContrato entity. AddNew, Insert and Alter each call ValidaDados first, so a missing
' Sequencia_est or Usuario_est raises ExceptionValoresInvalidos before any row or database work.
' AddNew and GetInfoData copy values between an info object and the current row, carrying database
' nulls for Serv_est, Tipo_est, CodItem_est and Qtde_est in both directions. Both Delete overloads
' end in the info-based one, which deletes through the base class and then removes the matching
' row from the loaded set.
Option Strict On
Option Explicit On 
Imports Talledex.UAU.DAL
Imports UAUADODB
Partial Public Class _EstruturaContrato

    ''' <summary>
    ''' Single entry point for validation used by AddNew, Insert and Alter; any exception from the
    ''' checks reaches the caller unchanged through the bare Throw.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEstruturaContratoInfo As EstruturaContratoInfo)
        Try
            ValidaDadosNotNull(objEstruturaContratoInfo)
        Catch erro As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Contrato_est As Integer, ByVal Empresa_est As Short, ByVal Item_est As Short, ByVal Sequencia_est As String)
    End Sub

    ''' <summary>
    ''' Only the two String fields are tested, since the key numbers are value types that cannot be
    ''' Nothing. Missing names are gathered into one comma-separated list, so both missing gives
    ''' "Sequencia_est,Usuario_est," and a single exception reports every gap at once.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objEstruturaContratoInfo As EstruturaContratoInfo)
        Dim strErro As String = ""
        Try
            If objEstruturaContratoInfo.Sequencia_est Is Nothing Then
                strErro = strErro & "Sequencia_est,"
            End If
            If objEstruturaContratoInfo.Usuario_est Is Nothing Then
                strErro = strErro & "Usuario_est,"
            End If
            If strErro <> "" Then
                Throw New ExceptionValoresInvalidos("", strErro)
            End If
        Catch erro As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works like an upsert on the loaded rows: when the key already exists, the found row becomes
    ''' current and its columns are overwritten; otherwise a new row is appended. Key columns and
    ''' Usuario_est are always copied, and the four optional columns keep null when the info object
    ''' holds null.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEstruturaContratoInfo As EstruturaContratoInfo)
        Try
            ValidaDados(objEstruturaContratoInfo)

            ' With no rows loaded there is nothing to search, so a new row is added directly
            ' instead of calling FindByPrimaryKey.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objEstruturaContratoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Me.Empresa_est = objEstruturaContratoInfo.Empresa_est
            Me.Contrato_est = objEstruturaContratoInfo.Contrato_est
            Me.Item_est = objEstruturaContratoInfo.Item_est
            Me.Sequencia_est = objEstruturaContratoInfo.Sequencia_est

            ' Copying through IsColumnNull keeps a database null as null, instead of storing the
            ' type's default value such as 0 or an empty string.
            If objEstruturaContratoInfo.IsColumnNull(objEstruturaContratoInfo.ColumnNames.Serv_est) Then
                Me.SetColumnNull(objEstruturaContratoInfo.ColumnNames.Serv_est)
            Else
                Me.Serv_est = objEstruturaContratoInfo.Serv_est
            End If
            If objEstruturaContratoInfo.IsColumnNull(objEstruturaContratoInfo.ColumnNames.Tipo_est) Then
                Me.SetColumnNull(objEstruturaContratoInfo.ColumnNames.Tipo_est)
            Else
                Me.Tipo_est = objEstruturaContratoInfo.Tipo_est
            End If
            If objEstruturaContratoInfo.IsColumnNull(objEstruturaContratoInfo.ColumnNames.CodItem_est) Then
                Me.SetColumnNull(objEstruturaContratoInfo.ColumnNames.CodItem_est)
            Else
                Me.CodItem_est = objEstruturaContratoInfo.CodItem_est
            End If
            If objEstruturaContratoInfo.IsColumnNull(objEstruturaContratoInfo.ColumnNames.Qtde_est) Then
                Me.SetColumnNull(objEstruturaContratoInfo.ColumnNames.Qtde_est)
            Else
                Me.Qtde_est = objEstruturaContratoInfo.Qtde_est
            End If
            Me.Usuario_est = objEstruturaContratoInfo.Usuario_est
        Catch erro As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Validates first, so an info object missing Sequencia_est or Usuario_est never reaches the
    ''' base Insert.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objEstruturaContratoInfo As EstruturaContratoInfo)
        Try
            ValidaDados(objEstruturaContratoInfo)
            MyBase.Insert(objEstruturaContratoInfo)
        Catch erro As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert, applied before the base Alter receives the info object.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objEstruturaContratoInfo As EstruturaContratoInfo)
        Try
            ValidaDados(objEstruturaContratoInfo)
            MyBase.Alter(objEstruturaContratoInfo)
        Catch erro As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the four key fields and hands it to the other Delete
    ''' overload, so both overloads share one deletion path.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Contrato_est As Integer, ByVal Empresa_est As Short, ByVal Item_est As Short, ByVal Sequencia_est As String)
        Try
            ValidaDELETE(Contrato_est, Empresa_est, Item_est, Sequencia_est)
            Dim EstruturaContratoInfoX As New EstruturaContratoInfo
            EstruturaContratoInfoX.Empresa_est = Empresa_est
            EstruturaContratoInfoX.Contrato_est = Contrato_est
            EstruturaContratoInfoX.Item_est = Item_est
            EstruturaContratoInfoX.Sequencia_est = Sequencia_est
            Delete(EstruturaContratoInfoX)
        Catch erro As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then keeps the in-memory set consistent: if rows are loaded,
    ''' the row with the same four key values is found and removed locally as well.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objEstruturaContratoInfo As EstruturaContratoInfo)
        Dim EstruturaContratoX As New EstruturaContrato
        Try
            ValidaDELETE(objEstruturaContratoInfo.Contrato_est, objEstruturaContratoInfo.Empresa_est, objEstruturaContratoInfo.Item_est, objEstruturaContratoInfo.Sequencia_est)
            MyBase.Delete(objEstruturaContratoInfo)
            If Me.RowCount <> 0 Then
                ' The position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' they are restored after the local delete.
                Me.ArmazenarPosicaoEFiltro()

                Dim EstruturaContratoInfoX As New EstruturaContratoInfo
                EstruturaContratoInfoX.Empresa_est = objEstruturaContratoInfo.Empresa_est
                EstruturaContratoInfoX.Contrato_est = objEstruturaContratoInfo.Contrato_est
                EstruturaContratoInfoX.Item_est = objEstruturaContratoInfo.Item_est
                EstruturaContratoInfoX.Sequencia_est = objEstruturaContratoInfo.Sequencia_est
                Me.FindByPrimaryKey(EstruturaContratoInfoX)

                If Me.DefaultView.EOF = False Then
                    ' Deletes only the current row and accepts that change at once, so the row
                    ' does not stay behind as a pending deletion in the loaded set.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If
        Catch erro As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns a snapshot of the current row; an optional column that is null is simply not
    ''' assigned, leaving that field as the new info object left it.
    ''' </summary>
    Public Function GetInfoData() As EstruturaContratoInfo
        Dim EstruturaContratoInfoX As New EstruturaContratoInfo
        ' When there is no current row, EOF or BOF is true, and an empty info object is returned.
        If (Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False) Then
            EstruturaContratoInfoX.Empresa_est = Me.Empresa_est
            EstruturaContratoInfoX.Contrato_est = Me.Contrato_est
            EstruturaContratoInfoX.Item_est = Me.Item_est
            EstruturaContratoInfoX.Sequencia_est = Me.Sequencia_est
            If Not Me.IsColumnNull("Serv_est") Then
                EstruturaContratoInfoX.Serv_est = Me.Serv_est
            End If
            If Not Me.IsColumnNull("Tipo_est") Then
                EstruturaContratoInfoX.Tipo_est = Me.Tipo_est
            End If
            If Not Me.IsColumnNull("CodItem_est") Then
                EstruturaContratoInfoX.CodItem_est = Me.CodItem_est
            End If
            If Not Me.IsColumnNull("Qtde_est") Then
                EstruturaContratoInfoX.Qtde_est = Me.Qtde_est
            End If
            EstruturaContratoInfoX.Usuario_est = Me.Usuario_est
        End If
        Return EstruturaContratoInfoX
    End Function

End Class
