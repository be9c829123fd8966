' Copies a person record between a PesFisInfo object and the current row of the record set that
' SqlClientEntity holds, and runs the validated insert, alter and delete calls for it. AddNew
' either reuses the row whose Cod_pf matches or appends one, then writes every field into it,
' setting DB null wherever the info object marks a column null. Insert and Alter only validate and
' then pass the whole object to the base class. Both Delete overloads validate the key, delete
' through the base class, and then remove the matching row from the cached record set while saving
' and restoring the caller's position. GetInfoData copies in the other direction. The nested
' Parameters class builds typed ADO parameters for each column, and PesFisColumnNames supplies the
' column-name strings.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System
Partial Public MustInherit Class _PesFis
    Inherits SqlClientEntity

#Region " Métodos Add, Update e Delete "

#Region " AddNew "
    '############################################################################
    ' AddNew
    '############################################################################
    Public Overloads Sub AddNew(ByVal objPesFisInfo As PesFisInfo)
        ' ValidaDados runs before any row is added or located, so if it throws, no half-filled row
        ' is left in the record set.
        Try
            ValidaDados(objPesFisInfo)
            ' If the record set already has rows, the code first looks for one with the same
            ' Cod_pf so a second row for that key is not appended. For example, with rows 10 and
            ' 11 loaded, a call for 11 leaves EOF false, so no row is added and the found row's
            ' fields are overwritten. A call for 12 ends at EOF, so a new row is appended.
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objPesFisInfo)
                ' Only a lookup that ends at EOF leads to a new row. Otherwise the assignments
                ' below write into whatever row the lookup left current.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' When the record set is empty, no lookup is possible, so a row is always
                ' appended.
                MyBase.AddNew()
            End If
            ' The key is assigned without a null check, unlike most of the columns that follow.
            Me.Cod_pf = objPesFisInfo.Cod_pf
            ' Each nullable column follows the same pattern. The info object is asked by column
            ' name whether the value is null, and if so the row column is set to DB null
            ' explicitly. This matters when a matched row is reused, because skipping the
            ' assignment would leave that row's old value in place.
            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.Lotacao_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.Lotacao_pf)
            Else
                Me.Lotacao_pf = objPesFisInfo.Lotacao_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.Cargo_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.Cargo_pf)
            Else
                Me.Cargo_pf = objPesFisInfo.Cargo_pf
            End If

            ' Date columns follow the same null rule as text and numeric ones. A null date in the
            ' info object becomes DB null and never a default date.
            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.Dtadm_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.Dtadm_pf)
            Else
                Me.Dtadm_pf = objPesFisInfo.Dtadm_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.Corresp_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.Corresp_pf)
            Else
                Me.Corresp_pf = objPesFisInfo.Corresp_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.Estciv_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.Estciv_pf)
            Else
                Me.Estciv_pf = objPesFisInfo.Estciv_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.Doc_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.Doc_pf)
            Else
                Me.Doc_pf = objPesFisInfo.Doc_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.Tdoc_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.Tdoc_pf)
            Else
                Me.Tdoc_pf = objPesFisInfo.Tdoc_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.Dtdoc_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.Dtdoc_pf)
            Else
                Me.Dtdoc_pf = objPesFisInfo.Dtdoc_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.Sexo_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.Sexo_pf)
            Else
                Me.Sexo_pf = objPesFisInfo.Sexo_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.Nacion_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.Nacion_pf)
            Else
                Me.Nacion_pf = objPesFisInfo.Nacion_pf
            End If

            ' A null check is made here too, so a missing count is stored as DB null rather than
            ' zero.
            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.Numdep_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.Numdep_pf)
            Else
                Me.Numdep_pf = objPesFisInfo.Numdep_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.Pai_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.Pai_pf)
            Else
                Me.Pai_pf = objPesFisInfo.Pai_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.Dtpai_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.Dtpai_pf)
            Else
                Me.Dtpai_pf = objPesFisInfo.Dtpai_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.Mae_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.Mae_pf)
            Else
                Me.Mae_pf = objPesFisInfo.Mae_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.Dtmae_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.Dtmae_pf)
            Else
                Me.Dtmae_pf = objPesFisInfo.Dtmae_pf
            End If

            ' Naturalid_pf has no null check. Its value is always assigned as it is, so this
            ' method cannot set it to DB null. GetInfoData also reads it without a check.
            Me.Naturalid_pf = objPesFisInfo.Naturalid_pf

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.CodNacao_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.CodNacao_pf)
            Else
                Me.CodNacao_pf = objPesFisInfo.CodNacao_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.CodGrau_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.CodGrau_pf)
            Else
                Me.CodGrau_pf = objPesFisInfo.CodGrau_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.CodRaca_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.CodRaca_pf)
            Else
                Me.CodRaca_pf = objPesFisInfo.CodRaca_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.CodSMil_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.CodSMil_pf)
            Else
                Me.CodSMil_pf = objPesFisInfo.CodSMil_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.UfNasc_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.UfNasc_pf)
            Else
                Me.UfNasc_pf = objPesFisInfo.UfNasc_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.CidadeNat_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.CidadeNat_pf)
            Else
                Me.CidadeNat_pf = objPesFisInfo.CidadeNat_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.FatorRH_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.FatorRH_pf)
            Else
                Me.FatorRH_pf = objPesFisInfo.FatorRH_pf
            End If

            ' The remaining columns keep the null-or-copy pattern. A new column added to the table
            ' needs a matching block here and in GetInfoData, or it will be silently skipped in
            ' both directions.
            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.RegCasamento_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.RegCasamento_pf)
            Else
                Me.RegCasamento_pf = objPesFisInfo.RegCasamento_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.Cdi_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.Cdi_pf)
            Else
                Me.Cdi_pf = objPesFisInfo.Cdi_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.NumPro_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.NumPro_pf)
            Else
                Me.NumPro_pf = objPesFisInfo.NumPro_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.UniaoEstavel_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.UniaoEstavel_pf)
            Else
                Me.UniaoEstavel_pf = objPesFisInfo.UniaoEstavel_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.DetalhaNacao_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.DetalhaNacao_pf)
            Else
                Me.DetalhaNacao_pf = objPesFisInfo.DetalhaNacao_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.CodNacaoOrigem_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.CodNacaoOrigem_pf)
            Else
                Me.CodNacaoOrigem_pf = objPesFisInfo.CodNacaoOrigem_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.CodMunicNasc_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.CodMunicNasc_pf)
            Else
                Me.CodMunicNasc_pf = objPesFisInfo.CodMunicNasc_pf
            End If

            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.IndicativoFiscal_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.IndicativoFiscal_pf)
            Else
                Me.IndicativoFiscal_pf = objPesFisInfo.IndicativoFiscal_pf
            End If

            ' This is the last column copied. The method makes no save call, so the row holds the
            ' new values only in the record set after it returns.
            If objPesFisInfo.IsColumnNull(objPesFisInfo.ColumnNames.FormaTributacao_pf) Then
                MyBase.SetColumnNull(objPesFisInfo.ColumnNames.FormaTributacao_pf)
            Else
                Me.FormaTributacao_pf = objPesFisInfo.FormaTributacao_pf
            End If

        Catch ex As System.Exception
            ' Throw with no argument rethrows the same exception and keeps its stack trace. The
            ' Catch adds no handling, so failures from validation or the base class reach the
            ' caller unchanged. The other methods here wrap their bodies the same way.
            Throw
        End Try
    End Sub
#End Region 'AddNew

#Region " Insert "
    '############################################################################
    ' Insert
    '############################################################################
    Public Sub Insert(ByVal objPesFisInfo As PesFisInfo)
        Try
            ' Validation comes first, so an object it rejects never reaches MyBase.Insert. This
            ' method does no key lookup or field copying of its own.
            ValidaDados(objPesFisInfo)
            MyBase.Insert(objPesFisInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region 'Insert

#Region " Alter "
    '############################################################################
    ' Alter
    '############################################################################
    Public Sub Alter(ByVal objPesFisInfo As PesFisInfo)
        Try
            ValidaDados(objPesFisInfo)
            ' The update is delegated with the whole object after the same validation step as
            ' Insert. The current row of the local record set is not touched here.
            MyBase.Alter(objPesFisInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region 'Alter

#Region " Delete por chave "
    '############################################################################
    ' Delete
    '############################################################################
    Public Sub Delete(ByVal codPf As Integer)
        ' Delete by key validates the key, then builds an info object that carries only Cod_pf and
        ' calls the object overload. That overload calls ValidaDELETE again. For example,
        ' Delete(42) runs ValidaDELETE(42), builds an object with Cod_pf = 42, and
        ' ValidaDELETE(42) runs a second time inside Delete(object).
        Try
            ValidaDELETE(codPf)
            Dim objPesFisInfoParameter As New PesFisInfo
            objPesFisInfoParameter.Cod_pf = codPf
            ' Overload resolution picks the PesFisInfo version, so this is not a recursive call to
            ' the Integer overload.
            Delete(objPesFisInfoParameter)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region 'Delete por chave

#Region " Delete "
    '############################################################################
    ' Delete
    '############################################################################
    Public Sub Delete(ByVal objPesFisInfo As PesFisInfo)
        Dim objPesFisInfoParameter As New PesFis
        Try
            ' The key is validated before anything is deleted, so a rejected key stops the method
            ' before the base class or the cached rows are touched.
            ValidaDELETE(objPesFisInfo.Cod_pf)
            MyBase.Delete(objPesFisInfo)
            ' After the base delete, the matching row may still be in the locally held record set.
            ' With zero rows there is nothing to remove, so the lookup is skipped.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the current row. Saving position and filter here, and
                ' restoring them afterwards, returns the caller's cursor to where it was before
                ' the lookup.
                Me.ArmazenarPosicaoEFiltro()
                ' The temporary object carries only the key, so the lookup matches on Cod_pf alone
                ' and ignores the other fields in the caller's object.
                Dim objPesFisInfoTemp As New PesFisInfo
                objPesFisInfoTemp.Cod_pf = objPesFisInfo.Cod_pf
                MyBase.FindByPrimaryKey(objPesFisInfoTemp)
                ' EOF being False after the lookup means a row with this Cod_pf was found and is
                ' now current.
                If Me.DefaultView.EOF = False Then
                    ' adAffectCurrent limits the deletion to the single current row, the one the
                    ' lookup found.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' The change is accepted for that one row only, so no other pending edits in
                    ' the record set are affected.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' The restore runs whether or not a matching row was found. If an exception is
                ' thrown between the store and this call, the restore is skipped and the exception
                ' is rethrown.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region 'Delete

#Region "Informações da tabela/View"
    '#######################################################
    '
    '       Get das Informações da tabela/View
    '
    '#######################################################

    Public Function GetInfoData() As PesFisInfo

        ' Builds a fresh data object from the current row. When the record set is at BOF or at
        ' EOF, meaning it has no current row, no field is read and the object is returned as
        ' newly created.
        Dim objPesFisInfo As New PesFisInfo

        ' Both flags are tested because the record set can sit before its first row as well as
        ' after its last. Reading a column in either state has no row to read from.
        If Me.DefaultView.EOF = False AndAlso _
                Me.DefaultView.BOF = False Then

            ' The key is copied without a null check, matching AddNew, which always writes it.
            objPesFisInfo.Cod_pf = Me.Cod_pf

            ' A null column is skipped rather than read, so the matching property keeps the value
            ' it had when the object was created. This mirrors AddNew, which turns a null-marked
            ' property back into DB null.
            If Not MyBase.IsColumnNull("Lotacao_pf") Then
                objPesFisInfo.Lotacao_pf = Me.Lotacao_pf
            End If

            If Not MyBase.IsColumnNull("Cargo_pf") Then
                objPesFisInfo.Cargo_pf = Me.Cargo_pf
            End If

            If Not MyBase.IsColumnNull("Dtadm_pf") Then
                objPesFisInfo.Dtadm_pf = Me.Dtadm_pf
            End If

            If Not MyBase.IsColumnNull("Corresp_pf") Then
                objPesFisInfo.Corresp_pf = Me.Corresp_pf
            End If

            If Not MyBase.IsColumnNull("Estciv_pf") Then
                objPesFisInfo.Estciv_pf = Me.Estciv_pf
            End If

            If Not MyBase.IsColumnNull("Doc_pf") Then
                objPesFisInfo.Doc_pf = Me.Doc_pf
            End If

            If Not MyBase.IsColumnNull("Tdoc_pf") Then
                objPesFisInfo.Tdoc_pf = Me.Tdoc_pf
            End If

            ' Null dates are skipped in the same way, so a missing date stays at the object's
            ' initial value and is not read from the row.
            If Not MyBase.IsColumnNull("Dtdoc_pf") Then
                objPesFisInfo.Dtdoc_pf = Me.Dtdoc_pf
            End If

            If Not MyBase.IsColumnNull("Sexo_pf") Then
                objPesFisInfo.Sexo_pf = Me.Sexo_pf
            End If

            If Not MyBase.IsColumnNull("Nacion_pf") Then
                objPesFisInfo.Nacion_pf = Me.Nacion_pf
            End If

            If Not MyBase.IsColumnNull("Numdep_pf") Then
                objPesFisInfo.Numdep_pf = Me.Numdep_pf
            End If

            If Not MyBase.IsColumnNull("Pai_pf") Then
                objPesFisInfo.Pai_pf = Me.Pai_pf
            End If

            If Not MyBase.IsColumnNull("Dtpai_pf") Then
                objPesFisInfo.Dtpai_pf = Me.Dtpai_pf
            End If

            If Not MyBase.IsColumnNull("Mae_pf") Then
                objPesFisInfo.Mae_pf = Me.Mae_pf
            End If

            If Not MyBase.IsColumnNull("Dtmae_pf") Then
                objPesFisInfo.Dtmae_pf = Me.Dtmae_pf
            End If

            ' Naturalid_pf is read with no null test, the same exception to the pattern that
            ' AddNew makes when writing it.
            objPesFisInfo.Naturalid_pf = Me.Naturalid_pf

            If Not MyBase.IsColumnNull("CodNacao_pf") Then
                objPesFisInfo.CodNacao_pf = Me.CodNacao_pf
            End If

            If Not MyBase.IsColumnNull("CodGrau_pf") Then
                objPesFisInfo.CodGrau_pf = Me.CodGrau_pf
            End If

            If Not MyBase.IsColumnNull("CodRaca_pf") Then
                objPesFisInfo.CodRaca_pf = Me.CodRaca_pf
            End If

            If Not MyBase.IsColumnNull("CodSMil_pf") Then
                objPesFisInfo.CodSMil_pf = Me.CodSMil_pf
            End If

            If Not MyBase.IsColumnNull("UfNasc_pf") Then
                objPesFisInfo.UfNasc_pf = Me.UfNasc_pf
            End If

            If Not MyBase.IsColumnNull("CidadeNat_pf") Then
                objPesFisInfo.CidadeNat_pf = Me.CidadeNat_pf
            End If

            If Not MyBase.IsColumnNull("FatorRH_pf") Then
                objPesFisInfo.FatorRH_pf = Me.FatorRH_pf
            End If

            If Not MyBase.IsColumnNull("RegCasamento_pf") Then
                objPesFisInfo.RegCasamento_pf = Me.RegCasamento_pf
            End If

            If Not MyBase.IsColumnNull("Cdi_pf") Then
                objPesFisInfo.Cdi_pf = Me.Cdi_pf
            End If

            If Not MyBase.IsColumnNull("NumPro_pf") Then
                objPesFisInfo.NumPro_pf = Me.NumPro_pf
            End If

            If Not MyBase.IsColumnNull("UniaoEstavel_pf") Then
                objPesFisInfo.UniaoEstavel_pf = Me.UniaoEstavel_pf
            End If

            If Not MyBase.IsColumnNull("DetalhaNacao_pf") Then
                objPesFisInfo.DetalhaNacao_pf = Me.DetalhaNacao_pf
            End If

            If Not MyBase.IsColumnNull("CodNacaoOrigem_pf") Then
                objPesFisInfo.CodNacaoOrigem_pf = Me.CodNacaoOrigem_pf
            End If

            If Not MyBase.IsColumnNull("CodMunicNasc_pf") Then
                objPesFisInfo.CodMunicNasc_pf = Me.CodMunicNasc_pf
            End If

            If Not MyBase.IsColumnNull("IndicativoFiscal_pf") Then
                objPesFisInfo.IndicativoFiscal_pf = Me.IndicativoFiscal_pf
            End If

            ' This is the last column read. The set of columns and their order match the AddNew
            ' block, which keeps the two copy directions in step.
            If Not MyBase.IsColumnNull("FormaTributacao_pf") Then
                objPesFisInfo.FormaTributacao_pf = Me.FormaTributacao_pf
            End If

        End If

        ' This is never Nothing: with no current row the caller still gets an object, just with no
        ' fields read from a row.
        Return objPesFisInfo

    End Function
#End Region 'Informações da tabela/View

#End Region 'Métodos Add, Update e Delete

#Region " Classe Parameters "
    '############################################################################
    ' Classe Parameters
    '############################################################################
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Each property calls the parameter factory every time it is read, so one call site cannot
        ''' change a parameter that another call site gets later. The name has the @ prefix used for
        ''' SQL Server parameters. Int takes size 0 because its width is fixed.
        ''' </summary>
        Public Shared ReadOnly Property Cod_pf() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Cod_pf", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Lotacao_pf() As UAUADODB.Parameter

            Get
                ' VarChar parameters pass the declared column length as the size. Here that is 50,
                ' so a longer Lotacao_pf value cannot fit this parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@Lotacao_pf", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Cargo_pf() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Cargo_pf", SqlDbType.VarChar, 90)
            End Get
        End Property

        Public Shared ReadOnly Property Dtadm_pf() As UAUADODB.Parameter

            Get
                ' Date columns use DateTime with size 0, since their width is fixed, like the
                ' integer types.
                Return UAUADODBUtil.CriaADODBAParameter("@Dtadm_pf", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Corresp_pf() As UAUADODB.Parameter

            Get
                ' TinyInt columns also pass size 0. They can hold only whole values from 0 to 255.
                Return UAUADODBUtil.CriaADODBAParameter("@Corresp_pf", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Estciv_pf() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Estciv_pf", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Doc_pf() As UAUADODB.Parameter

            Get
                ' The document column is capped at 15 characters. Its type, Tdoc_pf, is a separate
                ' parameter capped at 10.
                Return UAUADODBUtil.CriaADODBAParameter("@Doc_pf", SqlDbType.VarChar, 15)
            End Get
        End Property

        Public Shared ReadOnly Property Tdoc_pf() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tdoc_pf", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Dtdoc_pf() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Dtdoc_pf", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Sexo_pf() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Sexo_pf", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Nacion_pf() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Nacion_pf", SqlDbType.VarChar, 15)
            End Get
        End Property

        Public Shared ReadOnly Property Numdep_pf() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Numdep_pf", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Pai_pf() As UAUADODB.Parameter

            Get
                ' Both parent name columns allow up to 150 characters, the widest text parameters
                ' in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@Pai_pf", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property Dtpai_pf() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Dtpai_pf", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Mae_pf() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Mae_pf", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property Dtmae_pf() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Dtmae_pf", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Naturalid_pf() As UAUADODB.Parameter

            Get
                ' Naturalid_pf is a VarChar of 40, a value that AddNew and GetInfoData copy
                ' without any null check.
                Return UAUADODBUtil.CriaADODBAParameter("@Naturalid_pf", SqlDbType.VarChar, 40)
            End Get
        End Property

        Public Shared ReadOnly Property CodNacao_pf() As UAUADODB.Parameter

            Get
                ' Although CodNacao_pf is a code, it is declared as VarChar of 5, not as a number.
                ' Leading characters are therefore kept as text.
                Return UAUADODBUtil.CriaADODBAParameter("@CodNacao_pf", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodGrau_pf() As UAUADODB.Parameter

            Get
                ' CodGrau_pf is one of several two-character code columns, along with CodRaca_pf,
                ' CodSMil_pf and FormaTributacao_pf.
                Return UAUADODBUtil.CriaADODBAParameter("@CodGrau_pf", SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property CodRaca_pf() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodRaca_pf", SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property CodSMil_pf() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodSMil_pf", SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property UfNasc_pf() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UfNasc_pf", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CidadeNat_pf() As UAUADODB.Parameter

            Get
                ' CidadeNat_pf is numeric (Int), unlike UfNasc_pf just above it, which is text.
                Return UAUADODBUtil.CriaADODBAParameter("@CidadeNat_pf", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property FatorRH_pf() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@FatorRH_pf", SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property RegCasamento_pf() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RegCasamento_pf", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Cdi_pf() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Cdi_pf", SqlDbType.VarChar, 12)
            End Get
        End Property

        Public Shared ReadOnly Property NumPro_pf() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPro_pf", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UniaoEstavel_pf() As UAUADODB.Parameter

            Get
                ' UniaoEstavel_pf is the only Bit parameter, so it carries a true or false value
                ' with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@UniaoEstavel_pf", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DetalhaNacao_pf() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DetalhaNacao_pf", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodNacaoOrigem_pf() As UAUADODB.Parameter

            Get
                ' The origin nation code uses the same VarChar of 5 as CodNacao_pf, so values can
                ' be exchanged between the two columns.
                Return UAUADODBUtil.CriaADODBAParameter("@CodNacaoOrigem_pf", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodMunicNasc_pf() As UAUADODB.Parameter

            Get
                ' CodMunicNasc_pf is an integer code, sized 0 like the other Int parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@CodMunicNasc_pf", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IndicativoFiscal_pf() As UAUADODB.Parameter

            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IndicativoFiscal_pf", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property FormaTributacao_pf() As UAUADODB.Parameter

            Get
                ' This is the last parameter. It is a two-character code column, like CodGrau_pf.
                Return UAUADODBUtil.CriaADODBAParameter("@FormaTributacao_pf", SqlDbType.VarChar, 2)
            End Get
        End Property

    End Class 'Classe Parameters
#End Region 'Classe Parameters

#Region "ColumnNames"

    <Microsoft.VisualBasic.ComClass()> _
    Partial Public Class PesFisColumnNames

        ''' <summary>
        ''' Each property returns the column name as a fixed string. GetInfoData passes the same
        ''' names to IsColumnNull as string literals, so renaming a column means changing both
        ''' places. ComClass exposes this class to COM, while Parameters is marked
        ''' ComVisible(False).
        ''' </summary>
        Public ReadOnly Property Cod_pf() As String
            Get
                Return "Cod_pf"
            End Get
        End Property

        Public ReadOnly Property Lotacao_pf() As String
            Get
                Return "Lotacao_pf"
            End Get
        End Property

        Public ReadOnly Property Cargo_pf() As String
            Get
                Return "Cargo_pf"
            End Get
        End Property

        Public ReadOnly Property Dtadm_pf() As String
            Get
                Return "Dtadm_pf"
            End Get
        End Property

        Public ReadOnly Property Corresp_pf() As String
            Get
                Return "Corresp_pf"
            End Get
        End Property

        Public ReadOnly Property Estciv_pf() As String
            Get
                Return "Estciv_pf"
            End Get
        End Property

        Public ReadOnly Property Doc_pf() As String
            Get
                Return "Doc_pf"
            End Get
        End Property

        Public ReadOnly Property Tdoc_pf() As String
            Get
                Return "Tdoc_pf"
            End Get
        End Property

        Public ReadOnly Property Dtdoc_pf() As String
            Get
                Return "Dtdoc_pf"
            End Get
        End Property

        Public ReadOnly Property Sexo_pf() As String
            Get
                Return "Sexo_pf"
            End Get
        End Property

        Public ReadOnly Property Nacion_pf() As String
            Get
                Return "Nacion_pf"
            End Get
        End Property

        Public ReadOnly Property Numdep_pf() As String
            Get
                Return "Numdep_pf"
            End Get
        End Property

        Public ReadOnly Property Pai_pf() As String
            Get
                Return "Pai_pf"
            End Get
        End Property

        Public ReadOnly Property Dtpai_pf() As String
            Get
                Return "Dtpai_pf"
            End Get
        End Property

        Public ReadOnly Property Mae_pf() As String
            Get
                Return "Mae_pf"
            End Get
        End Property

        Public ReadOnly Property Dtmae_pf() As String
            Get
                Return "Dtmae_pf"
            End Get
        End Property

        ''' <summary>
        ''' The Naturalid_pf name is here even though neither copy method uses a name to test this
        ''' column for null.
        ''' </summary>
        Public ReadOnly Property Naturalid_pf() As String
            Get
                Return "Naturalid_pf"
            End Get
        End Property

        Public ReadOnly Property CodNacao_pf() As String
            Get
                Return "CodNacao_pf"
            End Get
        End Property

        Public ReadOnly Property CodGrau_pf() As String
            Get
                Return "CodGrau_pf"
            End Get
        End Property

        Public ReadOnly Property CodRaca_pf() As String
            Get
                Return "CodRaca_pf"
            End Get
        End Property

        Public ReadOnly Property CodSMil_pf() As String
            Get
                Return "CodSMil_pf"
            End Get
        End Property

        Public ReadOnly Property UfNasc_pf() As String
            Get
                Return "UfNasc_pf"
            End Get
        End Property

        Public ReadOnly Property CidadeNat_pf() As String
            Get
                Return "CidadeNat_pf"
            End Get
        End Property

        Public ReadOnly Property FatorRH_pf() As String
            Get
                Return "FatorRH_pf"
            End Get
        End Property

        Public ReadOnly Property RegCasamento_pf() As String
            Get
                Return "RegCasamento_pf"
            End Get
        End Property

        ''' <summary>
        ''' The returned text is exactly the property name. Lookups that use these strings depend on
        ''' that spelling matching the table column.
        ''' </summary>
        Public ReadOnly Property Cdi_pf() As String
            Get
                Return "Cdi_pf"
            End Get
        End Property

        Public ReadOnly Property NumPro_pf() As String
            Get
                Return "NumPro_pf"
            End Get
        End Property

        Public ReadOnly Property UniaoEstavel_pf() As String
            Get
                Return "UniaoEstavel_pf"
            End Get
        End Property

        Public ReadOnly Property DetalhaNacao_pf() As String
            Get
                Return "DetalhaNacao_pf"
            End Get
        End Property

        Public ReadOnly Property CodNacaoOrigem_pf() As String
            Get
                Return "CodNacaoOrigem_pf"
            End Get
        End Property

        Public ReadOnly Property CodMunicNasc_pf() As String
            Get
                Return "CodMunicNasc_pf"
            End Get
        End Property

        Public ReadOnly Property IndicativoFiscal_pf() As String
            Get
                Return "IndicativoFiscal_pf"
            End Get
        End Property

        ''' <summary>
        ''' This is the last column name. It matches the last column copied in AddNew and
        ''' GetInfoData and the last parameter defined above.
        ''' </summary>
        Public ReadOnly Property FormaTributacao_pf() As String
            Get
                Return "FormaTributacao_pf"
            End Get
        End Property

    End Class 'PesFisColumnNames

#End Region 'ColumnNames

End Class '_PesFis
