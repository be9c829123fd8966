' Moves one parameter record between a DadosProcParamInfo object and the current row of the
' recordset this entity holds, and supplies ADO parameters and column-name strings for the same
' columns. AddNew finds the row with the info's key or appends one, then copies each field into
' it; GetInfoData copies the other way, from whatever row is current. Insert, Alter and both
' Delete overloads run ValidaDados or ValidaDELETE first and only then hand the object to the base
' entity. The object overload of Delete also removes the matching row from the local recordset,
' bracketing that search with ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Data.SqlClient
Imports System.Data

Partial Public MustInherit Class _DadosProcParam
    Inherits SqlClientEntity


    ''' <summary>
    ''' Works as an upsert on the local recordset rather than a plain append. For example, if the
    ''' recordset already holds a row with Empresa 1, Obra "A0001" and NumProc 7, and the info
    ''' carries that same key, FindByPrimaryKey lands on that row and EOF is false. The fields below
    ''' then overwrite that row instead of adding a second row with a duplicate key.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objDadosProcParamInfo As DadosProcParamInfo)
        Try
            ' Validation comes before any recordset call, so if ValidaDados throws, nothing below
            ' runs and neither the current row nor the row count changes.
            ValidaDados(objDadosProcParamInfo)
            ' An empty recordset has nothing to search, so a blank row is appended at once;
            ' otherwise the key lookup decides between reusing a row and appending one.
            If MyClass.RowCount <> 0 Then
                MyClass.FindByPrimaryKey(objDadosProcParamInfo)
                ' EOF after the search means no row carries this key. When a row is found it stays
                ' current, and every assignment below edits that existing row.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' MyClass binds the call as if it were not overridable, so the parameterless
                    ' AddNew used here cannot be redirected by a derived class; the new blank row
                    ' becomes the target of the copying below.
                    MyClass.AddNew()
                End If
            Else
                MyClass.AddNew()
            End If

            ' The key columns, CasaDecQtde_ProcPar and CasaDecPreco_ProcPar are copied with no
            ' null test. Every column wrapped in an IsColumnNull test below turns a null in the
            ' info into SetColumnNull on the row, so the info's property is never read for a null
            ' column.
            Me.Empresa_ProcPar = objDadosProcParamInfo.Empresa_ProcPar
            Me.Obra_ProcPar = objDadosProcParamInfo.Obra_ProcPar
            Me.NumProc_ProcPar = objDadosProcParamInfo.NumProc_ProcPar
            Me.CasaDecQtde_ProcPar = objDadosProcParamInfo.CasaDecQtde_ProcPar
            Me.CasaDecPreco_ProcPar = objDadosProcParamInfo.CasaDecPreco_ProcPar
            ' Clearing matters when an existing row was found: a value stored earlier in
            ' CodDepartamento_ProcPar is replaced by null, not left behind, when the incoming info
            ' reports that column as null.
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.CodDepartamento_ProcPar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.CodDepartamento_ProcPar)
            Else
                Me.CodDepartamento_ProcPar = objDadosProcParamInfo.CodDepartamento_ProcPar
            End If
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.ReterImposto_ProcPar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.ReterImposto_ProcPar)
            Else
                Me.ReterImposto_ProcPar = objDadosProcParamInfo.ReterImposto_ProcPar
            End If
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.TipoImposto_ProcPar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.TipoImposto_ProcPar)
            Else
                Me.TipoImposto_ProcPar = objDadosProcParamInfo.TipoImposto_ProcPar
            End If
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.Aliquota_ProcPar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.Aliquota_ProcPar)
            Else
                Me.Aliquota_ProcPar = objDadosProcParamInfo.Aliquota_ProcPar
            End If
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.DataBaseImposto_ProcPar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.DataBaseImposto_ProcPar)
            Else
                Me.DataBaseImposto_ProcPar = objDadosProcParamInfo.DataBaseImposto_ProcPar
            End If
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.Protocolo_ProcPar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.Protocolo_ProcPar)
            Else
                Me.Protocolo_ProcPar = objDadosProcParamInfo.Protocolo_ProcPar
            End If
            ' Adiantamento_ProcPar has no null branch, so whatever the info's property returns is
            ' written; GetInfoData also reads this column without a null check.
            Me.Adiantamento_ProcPar = objDadosProcParamInfo.Adiantamento_ProcPar
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.TipoFolha_ProcPar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.TipoFolha_ProcPar)
            Else
                Me.TipoFolha_ProcPar = objDadosProcParamInfo.TipoFolha_ProcPar
            End If
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.PorcJuro_ProcPar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.PorcJuro_ProcPar)
            Else
                Me.PorcJuro_ProcPar = objDadosProcParamInfo.PorcJuro_ProcPar
            End If
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.PorcMulta_ProcPar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.PorcMulta_ProcPar)
            Else
                Me.PorcMulta_ProcPar = objDadosProcParamInfo.PorcMulta_ProcPar
            End If
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.TipoJuro_ProcPar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.TipoJuro_ProcPar)
            Else
                Me.TipoJuro_ProcPar = objDadosProcParamInfo.TipoJuro_ProcPar
            End If
            ' QtdeParcelas_ProcPar is copied unconditionally like Adiantamento_ProcPar; a null on
            ' the info side is not turned into SetColumnNull here.
            Me.QtdeParcelas_ProcPar = objDadosProcParamInfo.QtdeParcelas_ProcPar
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.Retroagir_ProcPar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.Retroagir_ProcPar)
            Else
                Me.Retroagir_ProcPar = objDadosProcParamInfo.Retroagir_ProcPar
            End If
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.NumCsf_ProcPar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.NumCsf_ProcPar)
            Else
                Me.NumCsf_ProcPar = objDadosProcParamInfo.NumCsf_ProcPar
            End If
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.NumCidPracaPgto_ProcPar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.NumCidPracaPgto_ProcPar)
            Else
                Me.NumCidPracaPgto_ProcPar = objDadosProcParamInfo.NumCidPracaPgto_ProcPar
            End If
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.ChaveNFe_ProcPar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.ChaveNFe_ProcPar)
            Else
                Me.ChaveNFe_ProcPar = objDadosProcParamInfo.ChaveNFe_ProcPar
            End If
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.StatusNFe_ProcPar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.StatusNFe_ProcPar)
            Else
                Me.StatusNFe_ProcPar = objDadosProcParamInfo.StatusNFe_ProcPar
            End If
            ' The three ProcPaiReemb columns are tested one at a time, so a row can end up with
            ' some of them set and the others null.
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.EmpresaProcPaiReemb_ProcPar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.EmpresaProcPaiReemb_ProcPar)
            Else
                Me.EmpresaProcPaiReemb_ProcPar = objDadosProcParamInfo.EmpresaProcPaiReemb_ProcPar
            End If
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.ObraProcPaiReemb_ProcPar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.ObraProcPaiReemb_ProcPar)
            Else
                Me.ObraProcPaiReemb_ProcPar = objDadosProcParamInfo.ObraProcPaiReemb_ProcPar
            End If
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.NumProcPaiReemb_ProcPar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.NumProcPaiReemb_ProcPar)
            Else
                Me.NumProcPaiReemb_ProcPar = objDadosProcParamInfo.NumProcPaiReemb_ProcPar
            End If
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.ApropDataPgto_procpar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.ApropDataPgto_procpar)
            Else
                Me.ApropDataPgto_procpar = objDadosProcParamInfo.ApropDataPgto_procpar
            End If
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.ObservacaoErro_ProcPar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.ObservacaoErro_ProcPar)
            Else
                Me.ObservacaoErro_ProcPar = objDadosProcParamInfo.ObservacaoErro_ProcPar
            End If
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.NumCimp_procpar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.NumCimp_procpar)
            Else
                Me.NumCimp_procpar = objDadosProcParamInfo.NumCimp_procpar
            End If
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.MedicaoZero_ProcPar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.MedicaoZero_ProcPar)
            Else
                Me.MedicaoZero_ProcPar = objDadosProcParamInfo.MedicaoZero_ProcPar
            End If
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.StatusReemb_ProcPar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.StatusReemb_ProcPar)
            Else
                Me.StatusReemb_ProcPar = objDadosProcParamInfo.StatusReemb_ProcPar
            End If
            ' Frete_ProcPar is the last column copied; the method only edits the current row and
            ' makes no call of its own that sends the row anywhere.
            If objDadosProcParamInfo.IsColumnNull(objDadosProcParamInfo.ColumnNames.Frete_ProcPar) Then
                MyClass.SetColumnNull(objDadosProcParamInfo.ColumnNames.Frete_ProcPar)
            Else
                Me.Frete_ProcPar = objDadosProcParamInfo.Frete_ProcPar
            End If

        Catch ex As Exception
            ' A bare Throw rethrows the caught exception unchanged with its original stack trace;
            ' the same pattern closes Insert, Alter and both Delete overloads.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates and then passes the whole info object to the base Insert; unlike AddNew it neither
    ''' searches nor edits the local recordset in this method.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objDadosProcParamInfo As DadosProcParamInfo)
        Try
            ValidaDados(objDadosProcParamInfo)
            MyBase.Insert(objDadosProcParamInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as Insert, ending in the base Alter; the key that identifies the record
    ''' travels inside the info object together with the new column values.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objDadosProcParamInfo As DadosProcParamInfo)
        Try
            ValidaDados(objDadosProcParamInfo)
            MyBase.Alter(objDadosProcParamInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The key arguments come in the order Empresa, NumProc, Obra, which differs from the Empresa,
    ''' Obra, NumProc order used in AddNew, GetInfoData and Parameters, so positional callers must
    ''' follow this signature exactly.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_ProcPar As Int16, ByVal NumProc_ProcPar As Int32, ByVal Obra_ProcPar As String)
        Try
            ' ValidaDELETE runs here and again inside the object overload, so one call to this
            ' overload checks the same three key values twice.
            ValidaDELETE(Empresa_ProcPar, NumProc_ProcPar, Obra_ProcPar)
            ' Only the three key fields are set and the other columns of this info stay unset; the
            ' object overload reads only these key fields when it builds its own lookup.
            Dim objDadosProcParamInfo As New DadosProcParamInfo
            objDadosProcParamInfo.Empresa_ProcPar = Empresa_ProcPar
            objDadosProcParamInfo.NumProc_ProcPar = NumProc_ProcPar
            objDadosProcParamInfo.Obra_ProcPar = Obra_ProcPar
            Delete(objDadosProcParamInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base entity first, then keeps the local recordset in step by removing
    ''' the row with the same key, if that row is present.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objDadosProcParamInfo As DadosProcParamInfo)
        Dim _DadosProcParam As New DadosProcParam
        Try
            ' A ValidaDELETE that throws stops both the base delete and the local removal, because
            ' both come after it.
            ValidaDELETE(objDadosProcParamInfo.Empresa_ProcPar, objDadosProcParamInfo.NumProc_ProcPar, objDadosProcParamInfo.Obra_ProcPar)
            MyBase.Delete(objDadosProcParamInfo)
            ' With no local rows there is nothing to remove; returning here also skips the
            ' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro pair below, which are only called
            ' together.
            If MyClass.RowCount = 0 Then
                Exit Sub
            End If
            ' ArmazenarPosicaoEFiltro is paired with RestaurarPosicaoFiltro at the end, bracketing
            ' FindByPrimaryKey, which moves the current row; both run whether or not a matching
            ' row is found.
            MyClass.ArmazenarPosicaoEFiltro()
            ' A fresh info holding only the key is searched for, so any other values the caller
            ' put in its own object play no part in locating the row.
            Dim aDadosProcParamInfo As New DadosProcParamInfo
            aDadosProcParamInfo.Empresa_ProcPar = objDadosProcParamInfo.Empresa_ProcPar
            aDadosProcParamInfo.NumProc_ProcPar = objDadosProcParamInfo.NumProc_ProcPar
            aDadosProcParamInfo.Obra_ProcPar = objDadosProcParamInfo.Obra_ProcPar
            MyClass.FindByPrimaryKey(aDadosProcParamInfo)
            ' EOF means the key is not in the local recordset; then nothing is removed and only
            ' RestaurarPosicaoFiltro runs.
            If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                ' adAffectCurrent limits both this delete and the AcceptChanges call that follows
                ' to the single row FindByPrimaryKey positioned on, leaving the other rows of the
                ' recordset alone.
                CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                Me.AcceptChanges(AffectEnum.adAffectCurrent)
            End If
            MyClass.RestaurarPosicaoFiltro()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a detached info object from the current row, the reverse direction of AddNew. The
    ''' result depends entirely on which row is current, so callers position the recordset first,
    ''' for example with FindByPrimaryKey.
    ''' </summary>
    Public Function GetInfoData() As DadosProcParamInfo
        Dim objDadosProcParamInfo As New DadosProcParamInfo
        ' EOF or BOF is true when the recordset has no current row. An empty info object is
        ' returned then instead of reading fields from a row that does not exist.
        If CType(Me.DefaultView, RecordsetClass).EOF OrElse CType(Me.DefaultView, RecordsetClass).BOF Then
            Return objDadosProcParamInfo
        End If
        ' The null checks below name columns with string literals equal to the
        ' DadosProcParamColumnNames values, while AddNew uses the ColumnNames properties, so
        ' renaming a column means changing both places.
        objDadosProcParamInfo.Empresa_ProcPar = Me.Empresa_ProcPar
        objDadosProcParamInfo.Obra_ProcPar = Me.Obra_ProcPar
        objDadosProcParamInfo.NumProc_ProcPar = Me.NumProc_ProcPar
        objDadosProcParamInfo.CasaDecQtde_ProcPar = Me.CasaDecQtde_ProcPar
        objDadosProcParamInfo.CasaDecPreco_ProcPar = Me.CasaDecPreco_ProcPar
        ' For a null column nothing is copied, so the result field simply stays unset.
        If Not MyBase.IsColumnNull("CodDepartamento_ProcPar") Then
            objDadosProcParamInfo.CodDepartamento_ProcPar = Me.CodDepartamento_ProcPar
        End If
        If Not MyBase.IsColumnNull("ReterImposto_ProcPar") Then
            objDadosProcParamInfo.ReterImposto_ProcPar = Me.ReterImposto_ProcPar
        End If
        If Not MyBase.IsColumnNull("TipoImposto_ProcPar") Then
            objDadosProcParamInfo.TipoImposto_ProcPar = Me.TipoImposto_ProcPar
        End If
        If Not MyBase.IsColumnNull("Aliquota_ProcPar") Then
            objDadosProcParamInfo.Aliquota_ProcPar = Me.Aliquota_ProcPar
        End If
        If Not MyBase.IsColumnNull("DataBaseImposto_ProcPar") Then
            objDadosProcParamInfo.DataBaseImposto_ProcPar = Me.DataBaseImposto_ProcPar
        End If
        If Not MyBase.IsColumnNull("Protocolo_ProcPar") Then
            objDadosProcParamInfo.Protocolo_ProcPar = Me.Protocolo_ProcPar
        End If
        ' Adiantamento_ProcPar is read without a null check, like the keys and the two CasaDec
        ' columns, matching how AddNew writes it.
        objDadosProcParamInfo.Adiantamento_ProcPar = Me.Adiantamento_ProcPar
        If Not MyBase.IsColumnNull("TipoFolha_ProcPar") Then
            objDadosProcParamInfo.TipoFolha_ProcPar = Me.TipoFolha_ProcPar
        End If
        If Not MyBase.IsColumnNull("PorcJuro_ProcPar") Then
            objDadosProcParamInfo.PorcJuro_ProcPar = Me.PorcJuro_ProcPar
        End If
        If Not MyBase.IsColumnNull("PorcMulta_ProcPar") Then
            objDadosProcParamInfo.PorcMulta_ProcPar = Me.PorcMulta_ProcPar
        End If
        If Not MyBase.IsColumnNull("TipoJuro_ProcPar") Then
            objDadosProcParamInfo.TipoJuro_ProcPar = Me.TipoJuro_ProcPar
        End If
        ' QtdeParcelas_ProcPar is also read unconditionally; AddNew writes it the same way, so the
        ' two methods agree on which columns may be null.
        objDadosProcParamInfo.QtdeParcelas_ProcPar = Me.QtdeParcelas_ProcPar
        If Not MyBase.IsColumnNull("Retroagir_ProcPar") Then
            objDadosProcParamInfo.Retroagir_ProcPar = Me.Retroagir_ProcPar
        End If
        If Not MyBase.IsColumnNull("NumCsf_ProcPar") Then
            objDadosProcParamInfo.NumCsf_ProcPar = Me.NumCsf_ProcPar
        End If
        If Not MyBase.IsColumnNull("NumCidPracaPgto_ProcPar") Then
            objDadosProcParamInfo.NumCidPracaPgto_ProcPar = Me.NumCidPracaPgto_ProcPar
        End If
        If Not MyBase.IsColumnNull("ChaveNFe_ProcPar") Then
            objDadosProcParamInfo.ChaveNFe_ProcPar = Me.ChaveNFe_ProcPar
        End If
        If Not MyBase.IsColumnNull("StatusNFe_ProcPar") Then
            objDadosProcParamInfo.StatusNFe_ProcPar = Me.StatusNFe_ProcPar
        End If
        ' Each of the three ProcPaiReemb columns is checked on its own, so the returned object can
        ' carry some of them and leave the rest unset.
        If Not MyBase.IsColumnNull("EmpresaProcPaiReemb_ProcPar") Then
            objDadosProcParamInfo.EmpresaProcPaiReemb_ProcPar = Me.EmpresaProcPaiReemb_ProcPar
        End If
        If Not MyBase.IsColumnNull("ObraProcPaiReemb_ProcPar") Then
            objDadosProcParamInfo.ObraProcPaiReemb_ProcPar = Me.ObraProcPaiReemb_ProcPar
        End If
        If Not MyBase.IsColumnNull("NumProcPaiReemb_ProcPar") Then
            objDadosProcParamInfo.NumProcPaiReemb_ProcPar = Me.NumProcPaiReemb_ProcPar
        End If
        ' ApropDataPgto_procpar and NumCimp_procpar keep their lowercase suffix, and the literal
        ' passed to IsColumnNull is spelled the same way as the property.
        If Not MyBase.IsColumnNull("ApropDataPgto_procpar") Then
            objDadosProcParamInfo.ApropDataPgto_procpar = Me.ApropDataPgto_procpar
        End If
        If Not MyBase.IsColumnNull("ObservacaoErro_ProcPar") Then
            objDadosProcParamInfo.ObservacaoErro_ProcPar = Me.ObservacaoErro_ProcPar
        End If
        If Not MyBase.IsColumnNull("NumCimp_procpar") Then
            objDadosProcParamInfo.NumCimp_procpar = Me.NumCimp_procpar
        End If
        If Not MyBase.IsColumnNull("MedicaoZero_ProcPar") Then
            objDadosProcParamInfo.MedicaoZero_ProcPar = Me.MedicaoZero_ProcPar
        End If
        If Not MyBase.IsColumnNull("StatusReemb_ProcPar") Then
            objDadosProcParamInfo.StatusReemb_ProcPar = Me.StatusReemb_ProcPar
        End If
        If Not MyBase.IsColumnNull("Frete_ProcPar") Then
            objDadosProcParamInfo.Frete_ProcPar = Me.Frete_ProcPar
        End If
        ' The object is created fresh on every call, so changing it leaves the recordset row as it
        ' is until it is passed back through AddNew, Insert or Alter.
        Return objDadosProcParamInfo
    End Function

    ''' <summary>
    ''' ComVisible(False) keeps this nested class hidden from COM, while the column-names class
    ''' below is exposed through ComClass. Each property is Shared and calls
    ''' UAUADODBUtil.CriaADODBAParameter on every read, naming the parameter "@" followed by the
    ''' column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        Public Shared ReadOnly Property Empresa_ProcPar() As UAUADODB.Parameter
            Get
                ' A size of 0 is passed for every fixed-size type used here (SmallInt, Int,
                ' TinyInt, Bit and DateTime); only the VarChar and Text parameters carry a length.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ProcPar", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_ProcPar() As UAUADODB.Parameter
            Get
                ' Obra_ProcPar has length 5, the same as CodDepartamento_ProcPar and
                ' ObraProcPaiReemb_ProcPar.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_ProcPar", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumProc_ProcPar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_ProcPar", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CasaDecQtde_ProcPar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CasaDecQtde_ProcPar", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CasaDecPreco_ProcPar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CasaDecPreco_ProcPar", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodDepartamento_ProcPar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodDepartamento_ProcPar", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property ReterImposto_ProcPar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ReterImposto_ProcPar", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoImposto_ProcPar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoImposto_ProcPar", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Aliquota_ProcPar() As UAUADODB.Parameter
            Get
                ' Unlike most properties here, this one passes a DataTypeEnum value instead of a
                ' SqlDbType and two numbers, 9 and 6, so a different CriaADODBAParameter overload
                ' is called; PorcJuro_ProcPar and PorcMulta_ProcPar use the same form with 18 and
                ' 15.
                Return UAUADODBUtil.CriaADODBAParameter("@Aliquota_ProcPar", DataTypeEnum.adDouble, 9, 6)
            End Get
        End Property
        Public Shared ReadOnly Property DataBaseImposto_ProcPar() As UAUADODB.Parameter
            Get
                ' DataBaseImposto_ProcPar is the only DateTime parameter in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@DataBaseImposto_ProcPar", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Protocolo_ProcPar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Protocolo_ProcPar", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Adiantamento_ProcPar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Adiantamento_ProcPar", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoFolha_ProcPar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoFolha_ProcPar", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PorcJuro_ProcPar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcJuro_ProcPar", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property
        Public Shared ReadOnly Property PorcMulta_ProcPar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcMulta_ProcPar", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property
        Public Shared ReadOnly Property TipoJuro_ProcPar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoJuro_ProcPar", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property QtdeParcelas_ProcPar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeParcelas_ProcPar", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Retroagir_ProcPar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Retroagir_ProcPar", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumCsf_ProcPar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCsf_ProcPar", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumCidPracaPgto_ProcPar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCidPracaPgto_ProcPar", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ChaveNFe_ProcPar() As UAUADODB.Parameter
            Get
                ' At length 50, ChaveNFe_ProcPar is the longest VarChar parameter in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@ChaveNFe_ProcPar", SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property StatusNFe_ProcPar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@StatusNFe_ProcPar", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property EmpresaProcPaiReemb_ProcPar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProcPaiReemb_ProcPar", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ObraProcPaiReemb_ProcPar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraProcPaiReemb_ProcPar", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumProcPaiReemb_ProcPar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProcPaiReemb_ProcPar", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ApropDataPgto_procpar() As UAUADODB.Parameter
            Get
                ' The parameter name keeps the lowercase suffix of ApropDataPgto_procpar so it
                ' matches the column name string and the entity property.
                Return UAUADODBUtil.CriaADODBAParameter("@ApropDataPgto_procpar", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ObservacaoErro_ProcPar() As UAUADODB.Parameter
            Get
                ' 2147483647 is Int32.MaxValue, the largest value the length argument can hold,
                ' passed for the Text column instead of a fixed limit.
                Return UAUADODBUtil.CriaADODBAParameter("@ObservacaoErro_ProcPar", SqlDbType.Text, 2147483647)
            End Get
        End Property
        Public Shared ReadOnly Property NumCimp_procpar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCimp_procpar", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property MedicaoZero_ProcPar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MedicaoZero_ProcPar", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property StatusReemb_ProcPar() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@StatusReemb_ProcPar", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Frete_ProcPar() As UAUADODB.Parameter
            Get
                ' Frete_ProcPar, like ReterImposto_ProcPar, Adiantamento_ProcPar,
                ' ApropDataPgto_procpar and MedicaoZero_ProcPar, is created as a Bit parameter
                ' with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Frete_ProcPar", SqlDbType.Bit, 0)
            End Get
        End Property
    End Class

    <Microsoft.VisualBasic.ComClass()> _
    Partial Public Class DadosProcParamColumnNames

        ''' <summary>
        ''' Each property returns its own name as a string. AddNew passes these values to
        ''' IsColumnNull and SetColumnNull, so a changed return value changes which column those
        ''' calls address. ComClass exposes the public properties of this class to COM clients.
        ''' </summary>
        Public ReadOnly Property Empresa_ProcPar() As String
            Get
                Return "Empresa_ProcPar"
            End Get
        End Property
        Public ReadOnly Property Obra_ProcPar() As String
            Get
                Return "Obra_ProcPar"
            End Get
        End Property
        Public ReadOnly Property NumProc_ProcPar() As String
            Get
                Return "NumProc_ProcPar"
            End Get
        End Property
        Public ReadOnly Property CasaDecQtde_ProcPar() As String
            Get
                Return "CasaDecQtde_ProcPar"
            End Get
        End Property
        Public ReadOnly Property CasaDecPreco_ProcPar() As String
            Get
                Return "CasaDecPreco_ProcPar"
            End Get
        End Property
        Public ReadOnly Property CodDepartamento_ProcPar() As String
            Get
                Return "CodDepartamento_ProcPar"
            End Get
        End Property
        Public ReadOnly Property ReterImposto_ProcPar() As String
            Get
                Return "ReterImposto_ProcPar"
            End Get
        End Property
        Public ReadOnly Property TipoImposto_ProcPar() As String
            Get
                Return "TipoImposto_ProcPar"
            End Get
        End Property
        Public ReadOnly Property Aliquota_ProcPar() As String
            Get
                Return "Aliquota_ProcPar"
            End Get
        End Property
        Public ReadOnly Property DataBaseImposto_ProcPar() As String
            Get
                Return "DataBaseImposto_ProcPar"
            End Get
        End Property
        Public ReadOnly Property Protocolo_ProcPar() As String
            Get
                Return "Protocolo_ProcPar"
            End Get
        End Property
        Public ReadOnly Property Adiantamento_ProcPar() As String
            Get
                Return "Adiantamento_ProcPar"
            End Get
        End Property
        Public ReadOnly Property TipoFolha_ProcPar() As String
            Get
                Return "TipoFolha_ProcPar"
            End Get
        End Property
        Public ReadOnly Property PorcJuro_ProcPar() As String
            Get
                Return "PorcJuro_ProcPar"
            End Get
        End Property
        Public ReadOnly Property PorcMulta_ProcPar() As String
            Get
                Return "PorcMulta_ProcPar"
            End Get
        End Property
        Public ReadOnly Property TipoJuro_ProcPar() As String
            Get
                Return "TipoJuro_ProcPar"
            End Get
        End Property
        Public ReadOnly Property QtdeParcelas_ProcPar() As String
            Get
                Return "QtdeParcelas_ProcPar"
            End Get
        End Property
        Public ReadOnly Property Retroagir_ProcPar() As String
            Get
                Return "Retroagir_ProcPar"
            End Get
        End Property
        Public ReadOnly Property NumCsf_ProcPar() As String
            Get
                Return "NumCsf_ProcPar"
            End Get
        End Property
        Public ReadOnly Property NumCidPracaPgto_ProcPar() As String
            Get
                Return "NumCidPracaPgto_ProcPar"
            End Get
        End Property
        Public ReadOnly Property ChaveNFe_ProcPar() As String
            Get
                Return "ChaveNFe_ProcPar"
            End Get
        End Property
        Public ReadOnly Property StatusNFe_ProcPar() As String
            Get
                Return "StatusNFe_ProcPar"
            End Get
        End Property
        Public ReadOnly Property EmpresaProcPaiReemb_ProcPar() As String
            Get
                Return "EmpresaProcPaiReemb_ProcPar"
            End Get
        End Property
        Public ReadOnly Property ObraProcPaiReemb_ProcPar() As String
            Get
                Return "ObraProcPaiReemb_ProcPar"
            End Get
        End Property
        Public ReadOnly Property NumProcPaiReemb_ProcPar() As String
            Get
                Return "NumProcPaiReemb_ProcPar"
            End Get
        End Property
        Public ReadOnly Property ApropDataPgto_procpar() As String
            Get
                ' The returned string keeps the lowercase suffix exactly as the property name
                ' spells it, matching the literal used in GetInfoData.
                Return "ApropDataPgto_procpar"
            End Get
        End Property
        Public ReadOnly Property ObservacaoErro_ProcPar() As String
            Get
                Return "ObservacaoErro_ProcPar"
            End Get
        End Property
        Public ReadOnly Property NumCimp_procpar() As String
            Get
                ' NumCimp_procpar also keeps its lowercase suffix, consistent with its parameter
                ' name "@NumCimp_procpar" and the literal in GetInfoData.
                Return "NumCimp_procpar"
            End Get
        End Property
        Public ReadOnly Property MedicaoZero_ProcPar() As String
            Get
                Return "MedicaoZero_ProcPar"
            End Get
        End Property
        Public ReadOnly Property StatusReemb_ProcPar() As String
            Get
                Return "StatusReemb_ProcPar"
            End Get
        End Property
        Public ReadOnly Property Frete_ProcPar() As String
            Get
                ' Frete_ProcPar is the last column name, in the same order the columns are copied
                ' in AddNew and GetInfoData and declared in Parameters.
                Return "Frete_ProcPar"
            End Get
        End Property
    End Class

End Class
