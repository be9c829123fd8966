' Maps terrain records between TerrenoInfo objects and the rows loaded in this SqlClientEntity,
' and defines one command parameter per column. AddNew validates an info, makes the row with the
' same key current (reusing a match or appending one) and copies the fields onto it. Insert and
' Alter validate and then pass the whole info to the base class. Delete removes a key through the
' base class and then from the loaded rows. GetInfoData reads the current row back into a new
' info. AddNew, Delete and GetInfoData all work through the shared row set and its DefaultView
' cursor, so they depend on, and move, the current row.
Imports Microsoft
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Terreno
    Inherits SqlClientEntity

    ''' <summary>
    ''' Collects the name of each required field that is missing into one comma-separated string and
    ''' throws ExceptionValoresInvalidos once, so the caller sees every failing field together.
    ''' Names are appended in a fixed order and each keeps its trailing comma: with Codigo_Terr and
    ''' UsrCad_Terr both Nothing, the second argument becomes "Codigo_Terr,UsrCad_Terr,". The first
    ''' constructor argument is an empty string.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objTerrenoInfo As TerrenoInfo)
        Dim strInvalidos As String = ""

        Try
            If (objTerrenoInfo.Codigo_Terr Is Nothing) Then strInvalidos &= "Codigo_Terr,"
            If (objTerrenoInfo.Descricao_Terr Is Nothing) Then strInvalidos &= "Descricao_Terr,"
            If (objTerrenoInfo.UsrCad_Terr Is Nothing) Then strInvalidos &= "UsrCad_Terr,"
            ' Instead of a Nothing test, DataCad_Terr is compared with the text "#12:00:00 AM#",
            ' and when that comparison is equal the date is listed as missing.
            If (objTerrenoInfo.DataCad_Terr = "#12:00:00 AM#") Then strInvalidos &= "DataCad_Terr,"

            ' An empty list means every checked field passed, so the method returns without
            ' throwing.
            If (strInvalidos <> "") Then
                Throw New ExceptionValoresInvalidos("", strInvalidos)
            End If

        Catch ex As Exception
            ' The catch only rethrows with a bare Throw, which keeps the original stack trace;
            ' every method in this class uses the same shape, so exceptions reach the caller
            ' unchanged.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Upserts one record into the loaded rows. It validates, makes the row for the info's key
    ''' current, then copies the info onto it. Codigo_Terr, Descricao_Terr, Area_Terr, UsrCad_Terr,
    ''' DataCad_Terr, TipoArea_Terr, OrigemCad_Terr and StatusArea_Terr are always copied. Every
    ''' other column follows the info's null flag: a column that is null in the info is set null on
    ''' the row rather than being read from the info.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTerrenoInfo As Talledex.UAU.Repositorio.TerrenoInfo)
        Try
            ValidaDados(objTerrenoInfo)

            ' With no rows loaded there is nothing to match, so the key search is skipped and a
            ' row is appended directly.
            If (Me.RowCount <> 0) Then
                Me.FindByPrimaryKey(objTerrenoInfo)

                ' EOF after the key search means no loaded row has this key, and only then is a
                ' row appended. Otherwise the matched row stays current and is overwritten below.
                ' Calling AddNew twice with key "T1" starting from an empty set therefore leaves
                ' one row holding the second call's values.
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Every assignment from here on lands on whichever row is current after the branch
            ' above, so the search and the append must come first.
            Me.Codigo_Terr = objTerrenoInfo.Codigo_Terr
            Me.Descricao_Terr = objTerrenoInfo.Descricao_Terr
            ' This is the pattern for each optional column. The info's null flag decides, and
            ' SetColumnNull clears the row's column without reading the info's property. Dropping
            ' the check would copy the info's property value instead of leaving the column null.
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.NumBrr_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.NumBrr_Terr)
            Else
                Me.NumBrr_Terr = objTerrenoInfo.NumBrr_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.NumLogr_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.NumLogr_Terr)
            Else
                Me.NumLogr_Terr = objTerrenoInfo.NumLogr_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.NumEnd_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.NumEnd_Terr)
            Else
                Me.NumEnd_Terr = objTerrenoInfo.NumEnd_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.ReferEnd_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.ReferEnd_Terr)
            Else
                Me.ReferEnd_Terr = objTerrenoInfo.ReferEnd_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.Zona_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.Zona_Terr)
            Else
                Me.Zona_Terr = objTerrenoInfo.Zona_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.CoefZona_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.CoefZona_Terr)
            Else
                Me.CoefZona_Terr = objTerrenoInfo.CoefZona_Terr
            End If
            ' Area_Terr is one of the fields copied without a null check, so its value is always
            ' taken from the info as it stands.
            Me.Area_Terr = objTerrenoInfo.Area_Terr
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.Anexos_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.Anexos_Terr)
            Else
                Me.Anexos_Terr = objTerrenoInfo.Anexos_Terr
            End If
            Me.UsrCad_Terr = objTerrenoInfo.UsrCad_Terr
            Me.DataCad_Terr = objTerrenoInfo.DataCad_Terr
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.UsrAlt_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.UsrAlt_Terr)
            Else
                Me.UsrAlt_Terr = objTerrenoInfo.UsrAlt_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.DataAlt_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.DataAlt_Terr)
            Else
                Me.DataAlt_Terr = objTerrenoInfo.DataAlt_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.Observacao_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.Observacao_Terr)
            Else
                Me.Observacao_Terr = objTerrenoInfo.Observacao_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.AreaUtil_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.AreaUtil_Terr)
            Else
                Me.AreaUtil_Terr = objTerrenoInfo.AreaUtil_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.CodCateg_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.CodCateg_Terr)
            Else
                Me.CodCateg_Terr = objTerrenoInfo.CodCateg_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.UnidArea_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.UnidArea_Terr)
            Else
                Me.UnidArea_Terr = objTerrenoInfo.UnidArea_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.UnidLote_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.UnidLote_Terr)
            Else
                Me.UnidLote_Terr = objTerrenoInfo.UnidLote_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.AreaAPP_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.AreaAPP_Terr)
            Else
                Me.AreaAPP_Terr = objTerrenoInfo.AreaAPP_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.AreaSaldo_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.AreaSaldo_Terr)
            Else
                Me.AreaSaldo_Terr = objTerrenoInfo.AreaSaldo_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.AreaLote_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.AreaLote_Terr)
            Else
                Me.AreaLote_Terr = objTerrenoInfo.AreaLote_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.ValorLote_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.ValorLote_Terr)
            Else
                Me.ValorLote_Terr = objTerrenoInfo.ValorLote_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.InfraEstrutura_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.InfraEstrutura_Terr)
            Else
                Me.InfraEstrutura_Terr = objTerrenoInfo.InfraEstrutura_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.QtdeHabitante_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.QtdeHabitante_Terr)
            Else
                Me.QtdeHabitante_Terr = objTerrenoInfo.QtdeHabitante_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.RendaPerCapta_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.RendaPerCapta_Terr)
            Else
                Me.RendaPerCapta_Terr = objTerrenoInfo.RendaPerCapta_Terr
            End If
            ' TipoArea_Terr and OrigemCad_Terr are copied unconditionally as well.
            Me.TipoArea_Terr = objTerrenoInfo.TipoArea_Terr
            Me.OrigemCad_Terr = objTerrenoInfo.OrigemCad_Terr
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.ValorVGV_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.ValorVGV_Terr)
            Else
                Me.ValorVGV_Terr = objTerrenoInfo.ValorVGV_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.CodPesCorretor_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.CodPesCorretor_Terr)
            Else
                Me.CodPesCorretor_Terr = objTerrenoInfo.CodPesCorretor_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.QtdeLote_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.QtdeLote_Terr)
            Else
                Me.QtdeLote_Terr = objTerrenoInfo.QtdeLote_Terr
            End If
            ' StatusArea_Terr is also copied unconditionally. It is the last such field before the
            ' optional address columns.
            Me.StatusArea_Terr = objTerrenoInfo.StatusArea_Terr
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.Numvtwf_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.Numvtwf_Terr)
            Else
                Me.Numvtwf_Terr = objTerrenoInfo.Numvtwf_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.CodOrigem_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.CodOrigem_Terr)
            Else
                Me.CodOrigem_Terr = objTerrenoInfo.CodOrigem_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.Ender_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.Ender_Terr)
            Else
                Me.Ender_Terr = objTerrenoInfo.Ender_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.Setor_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.Setor_Terr)
            Else
                Me.Setor_Terr = objTerrenoInfo.Setor_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.Cidade_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.Cidade_Terr)
            Else
                Me.Cidade_Terr = objTerrenoInfo.Cidade_Terr
            End If
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.Uf_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.Uf_Terr)
            Else
                Me.Uf_Terr = objTerrenoInfo.Uf_Terr
            End If
            ' Cep_Terr is the last column copied. A column added to the record needs an entry here
            ' and another in GetInfoData for its value to go both ways.
            If (objTerrenoInfo.IsColumnNull(objTerrenoInfo.ColumnNames.Cep_Terr)) Then
                SetColumnNull(objTerrenoInfo.ColumnNames.Cep_Terr)
            Else
                Me.Cep_Terr = objTerrenoInfo.Cep_Terr
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the info and hands the whole object to the base Insert. Unlike AddNew, this method
    ''' does not search or position the loaded rows itself.
    ''' </summary>
    Public Sub Insert(ByVal objTerrenoInfo As Talledex.UAU.Repositorio.TerrenoInfo)
        Try
            ValidaDados(objTerrenoInfo)
            MyBase.Insert(objTerrenoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same validate-then-delegate shape as Insert. Because ValidaDados runs first, an
    ''' info it rejects never reaches the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objTerrenoInfo As Talledex.UAU.Repositorio.TerrenoInfo)
        Try
            ValidaDados(objTerrenoInfo)
            MyBase.Alter(objTerrenoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Key-only entry point. It validates the key, wraps it in a new TerrenoInfo whose other fields
    ''' are left unset, and forwards that info to the other overload. That overload runs
    ''' ValidaDELETE on the same key a second time.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Codigo_Terr As String)
        Try
            ValidaDELETE(Codigo_Terr)

            ' Only Codigo_Terr is filled, so the info overload and the base Delete receive an info
            ' that carries just the key.
            Dim __Info As New TerrenoInfo
            __Info.Codigo_Terr = Codigo_Terr
            Delete(__Info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same key from the rows already loaded, so
    ''' the loaded set stops showing the deleted record. Position and filter are saved before the
    ''' key search moves the cursor and restored afterwards, so the caller's current row and filter
    ''' are put back.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objTerrenoInfo As Talledex.UAU.Repositorio.TerrenoInfo)
        Dim _Terreno As New Terreno
        Try
            ' The key is checked before anything is deleted, so a rejected key leaves both the
            ' base store and the loaded rows as they were.
            ValidaDELETE(objTerrenoInfo.Codigo_Terr)

            ' The base Delete runs before the loaded rows are touched, so if it throws, the local
            ' row is left in place.
            MyBase.Delete(objTerrenoInfo)

            ' With no rows loaded there is nothing to mirror, and the save and restore of position
            ' are skipped as well.
            If Me.RowCount() <> 0 Then
                Me.ArmazenarPosicaoEFiltro()

                ' The lookup uses a fresh info that carries only Codigo_Terr, rather than the
                ' caller's object.
                Dim ___TerrenoInfo As New TerrenoInfo
                ___TerrenoInfo.Codigo_Terr = objTerrenoInfo.Codigo_Terr
                Me.FindByPrimaryKey(___TerrenoInfo)

                ' A local row is removed only when the search does not leave the view at EOF. If
                ' the key was never loaded, nothing changes locally.
                If (Me.DefaultView.EOF <> True) Then
                    ' adAffectCurrent limits both the delete and the following AcceptChanges to
                    ' the current row, which is the one the key search just selected.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Restores the position and filter saved before the search, which the lookup and
                ' delete had moved.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new TerrenoInfo from the current row and returns it. With no current row it returns
    ''' that new info with nothing copied, never Nothing, so a Nothing test cannot detect the
    ''' missing row.
    ''' </summary>
    Public Function GetInfoData() As Talledex.UAU.Repositorio.TerrenoInfo
        Dim objTerrenoInfo As New TerrenoInfo

        ' EOF or BOF is true when there is no current row, so this test fails whenever no row is
        ' current.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
            ' Required fields are copied directly. Nullable columns are copied only when not null,
            ' so the info keeps its own initial value for the null ones. Column names here are
            ' literal strings while AddNew uses ColumnNames, and both must name the same columns.
            objTerrenoInfo.Codigo_Terr = Me.Codigo_Terr
            objTerrenoInfo.Descricao_Terr = Me.Descricao_Terr
            If Not Me.IsColumnNull("NumBrr_Terr") Then
                objTerrenoInfo.NumBrr_Terr = Me.NumBrr_Terr
            End If
            If Not Me.IsColumnNull("NumLogr_Terr") Then
                objTerrenoInfo.NumLogr_Terr = Me.NumLogr_Terr
            End If
            If Not Me.IsColumnNull("NumEnd_Terr") Then
                objTerrenoInfo.NumEnd_Terr = Me.NumEnd_Terr
            End If
            If Not Me.IsColumnNull("ReferEnd_Terr") Then
                objTerrenoInfo.ReferEnd_Terr = Me.ReferEnd_Terr
            End If
            If Not Me.IsColumnNull("Zona_Terr") Then
                objTerrenoInfo.Zona_Terr = Me.Zona_Terr
            End If
            If Not Me.IsColumnNull("CoefZona_Terr") Then
                objTerrenoInfo.CoefZona_Terr = Me.CoefZona_Terr
            End If
            objTerrenoInfo.Area_Terr = Me.Area_Terr
            If Not Me.IsColumnNull("Anexos_Terr") Then
                objTerrenoInfo.Anexos_Terr = Me.Anexos_Terr
            End If
            ' UsrCad_Terr and DataCad_Terr are read without null checks, matching the fields
            ' AddNew copies unconditionally.
            objTerrenoInfo.UsrCad_Terr = Me.UsrCad_Terr
            objTerrenoInfo.DataCad_Terr = Me.DataCad_Terr
            If Not Me.IsColumnNull("UsrAlt_Terr") Then
                objTerrenoInfo.UsrAlt_Terr = Me.UsrAlt_Terr
            End If
            If Not Me.IsColumnNull("DataAlt_Terr") Then
                objTerrenoInfo.DataAlt_Terr = Me.DataAlt_Terr
            End If
            If Not Me.IsColumnNull("Observacao_Terr") Then
                objTerrenoInfo.Observacao_Terr = Me.Observacao_Terr
            End If
            If Not Me.IsColumnNull("AreaUtil_Terr") Then
                objTerrenoInfo.AreaUtil_Terr = Me.AreaUtil_Terr
            End If
            If Not Me.IsColumnNull("CodCateg_Terr") Then
                objTerrenoInfo.CodCateg_Terr = Me.CodCateg_Terr
            End If
            If Not Me.IsColumnNull("UnidArea_Terr") Then
                objTerrenoInfo.UnidArea_Terr = Me.UnidArea_Terr
            End If
            If Not Me.IsColumnNull("UnidLote_Terr") Then
                objTerrenoInfo.UnidLote_Terr = Me.UnidLote_Terr
            End If
            If Not Me.IsColumnNull("AreaAPP_Terr") Then
                objTerrenoInfo.AreaAPP_Terr = Me.AreaAPP_Terr
            End If
            If Not Me.IsColumnNull("AreaSaldo_Terr") Then
                objTerrenoInfo.AreaSaldo_Terr = Me.AreaSaldo_Terr
            End If
            If Not Me.IsColumnNull("AreaLote_Terr") Then
                objTerrenoInfo.AreaLote_Terr = Me.AreaLote_Terr
            End If
            If Not Me.IsColumnNull("ValorLote_Terr") Then
                objTerrenoInfo.ValorLote_Terr = Me.ValorLote_Terr
            End If
            If Not Me.IsColumnNull("InfraEstrutura_Terr") Then
                objTerrenoInfo.InfraEstrutura_Terr = Me.InfraEstrutura_Terr
            End If
            If Not Me.IsColumnNull("QtdeHabitante_Terr") Then
                objTerrenoInfo.QtdeHabitante_Terr = Me.QtdeHabitante_Terr
            End If
            If Not Me.IsColumnNull("RendaPerCapta_Terr") Then
                objTerrenoInfo.RendaPerCapta_Terr = Me.RendaPerCapta_Terr
            End If
            ' TipoArea_Terr and OrigemCad_Terr, and later StatusArea_Terr, are likewise read
            ' without a null check.
            objTerrenoInfo.TipoArea_Terr = Me.TipoArea_Terr
            objTerrenoInfo.OrigemCad_Terr = Me.OrigemCad_Terr
            If Not Me.IsColumnNull("ValorVGV_Terr") Then
                objTerrenoInfo.ValorVGV_Terr = Me.ValorVGV_Terr
            End If
            If Not Me.IsColumnNull("CodPesCorretor_Terr") Then
                objTerrenoInfo.CodPesCorretor_Terr = Me.CodPesCorretor_Terr
            End If
            If Not Me.IsColumnNull("QtdeLote_Terr") Then
                objTerrenoInfo.QtdeLote_Terr = Me.QtdeLote_Terr
            End If
            objTerrenoInfo.StatusArea_Terr = Me.StatusArea_Terr
            If Not Me.IsColumnNull("Numvtwf_Terr") Then
                objTerrenoInfo.Numvtwf_Terr = Me.Numvtwf_Terr
            End If
            If Not Me.IsColumnNull("CodOrigem_Terr") Then
                objTerrenoInfo.CodOrigem_Terr = Me.CodOrigem_Terr
            End If
            If Not Me.IsColumnNull("Ender_Terr") Then
                objTerrenoInfo.Ender_Terr = Me.Ender_Terr
            End If
            If Not Me.IsColumnNull("Setor_Terr") Then
                objTerrenoInfo.Setor_Terr = Me.Setor_Terr
            End If
            If Not Me.IsColumnNull("Cidade_Terr") Then
                objTerrenoInfo.Cidade_Terr = Me.Cidade_Terr
            End If
            If Not Me.IsColumnNull("Uf_Terr") Then
                objTerrenoInfo.Uf_Terr = Me.Uf_Terr
            End If
            If Not Me.IsColumnNull("Cep_Terr") Then
                objTerrenoInfo.Cep_Terr = Me.Cep_Terr
            End If
        End If
        ' The info is returned whether or not the guard above held.
        Return objTerrenoInfo
    End Function

    ''' <summary>
    ''' Hides this nested class of parameter definitions from COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Each property calls CriaADODBAParameter on every read, so nothing is cached here. Names
        ''' carry the "@" prefix. The third argument is 20 for this VarChar key, while fixed-size
        ''' types such as Int, TinyInt and DateTime pass 0.
        ''' </summary>
        Public Shared ReadOnly Property Codigo_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Codigo_Terr", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property Descricao_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descricao_Terr", System.Data.SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property NumBrr_Terr() As UAUADODB.Parameter
            Get
                ' NumBrr_Terr, NumLogr_Terr, CodPesCorretor_Terr, QtdeLote_Terr and Numvtwf_Terr
                ' are Int parameters, each with size 0.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumBrr_Terr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumLogr_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumLogr_Terr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumEnd_Terr() As UAUADODB.Parameter
            Get
                ' NumEnd_Terr is a VarChar of size 20, although its neighbours NumBrr_Terr and
                ' NumLogr_Terr are Int.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumEnd_Terr", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property ReferEnd_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ReferEnd_Terr", System.Data.SqlDbType.VarChar, 80)
            End Get
        End Property
        Public Shared ReadOnly Property Zona_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Zona_Terr", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property CoefZona_Terr() As UAUADODB.Parameter
            Get
                ' CoefZona_Terr uses a UAUADODB DataTypeEnum type instead of a SqlDbType and
                ' passes two numbers, 18 and 2. Every other adDouble parameter here passes 18 and
                ' 6.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CoefZona_Terr", UAUADODB.DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property
        Public Shared ReadOnly Property Area_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Area_Terr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property Anexos_Terr() As UAUADODB.Parameter
            Get
                ' Anexos_Terr, TipoArea_Terr, OrigemCad_Terr and StatusArea_Terr all use TinyInt
                ' with size 0.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_Terr", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_Terr", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_Terr() As UAUADODB.Parameter
            Get
                ' DataCad_Terr and DataAlt_Terr are DateTime parameters with size 0.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_Terr", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrAlt_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Terr", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataAlt_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_Terr", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Observacao_Terr() As UAUADODB.Parameter
            Get
                ' VarChar sizes differ by column: 2000 here, 5000 for InfraEstrutura_Terr, and 8
                ' for UsrCad_Terr, UsrAlt_Terr and Cep_Terr.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Observacao_Terr", System.Data.SqlDbType.VarChar, 2000)
            End Get
        End Property
        Public Shared ReadOnly Property AreaUtil_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AreaUtil_Terr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property CodCateg_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodCateg_Terr", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property UnidArea_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UnidArea_Terr", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property UnidLote_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UnidLote_Terr", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property AreaAPP_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AreaAPP_Terr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property AreaSaldo_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AreaSaldo_Terr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property AreaLote_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AreaLote_Terr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ValorLote_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorLote_Terr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property InfraEstrutura_Terr() As UAUADODB.Parameter
            Get
                ' InfraEstrutura_Terr has the largest size in this class, 5000.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@InfraEstrutura_Terr", System.Data.SqlDbType.VarChar, 5000)
            End Get
        End Property
        Public Shared ReadOnly Property QtdeHabitante_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeHabitante_Terr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property RendaPerCapta_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@RendaPerCapta_Terr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property TipoArea_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoArea_Terr", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property OrigemCad_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@OrigemCad_Terr", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValorVGV_Terr() As UAUADODB.Parameter
            Get
                ' ValorVGV_Terr follows the same adDouble form as the other area and value
                ' columns, with 18 and 6.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorVGV_Terr", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property CodPesCorretor_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodPesCorretor_Terr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property QtdeLote_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeLote_Terr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property StatusArea_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@StatusArea_Terr", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Numvtwf_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Numvtwf_Terr", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodOrigem_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodOrigem_Terr", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property Ender_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Ender_Terr", System.Data.SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property Setor_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Setor_Terr", System.Data.SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property Cidade_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Cidade_Terr", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property Uf_Terr() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Uf_Terr", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property Cep_Terr() As UAUADODB.Parameter
            Get
                ' Cep_Terr is a VarChar of size 8 and is the last parameter defined.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Cep_Terr", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
    End Class

    <ComClass()> _
    Partial Public Class TerrenoColumnNames

        ''' <summary>
        ''' The ComClass attribute needs a public parameterless constructor for COM creation. This
        ''' one only calls the base constructor.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub
    End Class


End Class
