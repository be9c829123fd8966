' Moves contract records between a ContratosInfo object and the current row of the recordset that
' _Contratos wraps, and supplies parameter and column-name helpers for the same columns. Every
' write path (AddNew, Insert, Alter and both Delete overloads) calls a validation method first,
' ValidaDados or ValidaDELETE, before it touches the base class or the cursor. AddNew copies field
' by field into the in-memory row and reuses the row that matches the key when one exists.
' GetInfoData reads the current row back out, and both methods treat the same eleven columns as
' never null and null-check the rest. The ContratosInfo Delete calls the base Delete and then also
' removes the matching loaded row, saving and restoring the view's position and filter around the
' key search. The nested Parameters class builds a typed ADO parameter per column, and
' ContratosColumnNames returns the column-name strings.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Contratos
    Inherits SqlClientEntity

#Region "Construtores"
#End Region

#Region "Métodos de Inserção, Alteração, Remoção e Obtenção de Dados"
    ''' <summary>
    ''' Works as an upsert on the in-memory recordset rather than always appending. The key fields
    ''' pick an existing row to overwrite, and a new row is added only when none matches. The info
    ''' object is only read, never changed. Any exception, including one from validation, reaches
    ''' the caller unchanged.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objContratosInfo As ContratosInfo)

        Try

            ' Validation runs before any cursor move or row creation, so if ValidaDados throws,
            ' this call has changed neither the current position nor the set of rows.
            Me.ValidaDados(objContratosInfo)

            ' With no rows loaded a key search could find nothing, so the search is skipped and a
            ' new row is added straight away.
            If RowCount <> 0 Then

                ' Moves the current row to the match for the info object's key, the Cod_cont and
                ' Empresa_cont pair that Delete also searches by. Example: three rows are loaded
                ' and one holds Cod_cont 10 and Empresa_cont 1. An info object with those values
                ' lands on that row, EOF stays false, and the assignments below overwrite that row
                ' in place.
                FindByPrimaryKey(objContratosInfo)

                ' EOF after the search means no loaded row matched, so a fresh row is added and
                ' becomes current. Otherwise the matched row stays current and is reused.
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else

                MyBase.AddNew()

            End If

            ' These four columns are copied with no null test. So are Controle_cont,
            ' TipoCont_cont, TipoServMat_Cont, both CasaDec columns, ContratoAtual_cont and
            ' AdiantParcial_cont further down. GetInfoData reads back exactly this set without a
            ' null test, so changing a column's nullability means editing both methods.
            Empresa_cont = objContratosInfo.Empresa_cont
            Cod_cont = objContratosInfo.Cod_cont
            Obra_cont = objContratosInfo.Obra_cont
            CodPes_cont = objContratosInfo.CodPes_cont

            ' Every nullable column follows this pattern: a null in the info object is written as
            ' an explicit null rather than skipped. When the key search reused an existing row,
            ' skipping would leave that row's old value in place. A caller clearing Objeto_cont
            ' would then see the earlier text survive.
            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.Objeto_cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.Objeto_cont)
            Else
                Objeto_cont = objContratosInfo.Objeto_cont
            End If

            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.DtCriacao_cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.DtCriacao_cont)
            Else
                DtCriacao_cont = objContratosInfo.DtCriacao_cont
            End If

            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.DtInicio_cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.DtInicio_cont)
            Else
                DtInicio_cont = objContratosInfo.DtInicio_cont
            End If

            ' The same rule applies to the date columns. A null DtFim_cont in the source clears
            ' the end date of a reused row instead of keeping the previous one.
            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.DtFim_cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.DtFim_cont)
            Else
                DtFim_cont = objContratosInfo.DtFim_cont
            End If

            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.Quem_cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.Quem_cont)
            Else
                Quem_cont = objContratosInfo.Quem_cont
            End If

            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.Situacao_cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.Situacao_cont)
            Else
                Situacao_cont = objContratosInfo.Situacao_cont
            End If

            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.Tipo_Cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.Tipo_Cont)
            Else
                Tipo_Cont = objContratosInfo.Tipo_Cont
            End If

            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.Estagio_Cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.Estagio_Cont)
            Else
                Estagio_Cont = objContratosInfo.Estagio_Cont
            End If

            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.Obs_cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.Obs_cont)
            Else
                Obs_cont = objContratosInfo.Obs_cont
            End If

            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.Status_cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.Status_cont)
            Else
                Status_cont = objContratosInfo.Status_cont
            End If

            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.CondPag_cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.CondPag_cont)
            Else
                CondPag_cont = objContratosInfo.CondPag_cont
            End If

            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.EndPag_cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.EndPag_cont)
            Else
                EndPag_cont = objContratosInfo.EndPag_cont
            End If

            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.CondEnt_cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.CondEnt_cont)
            Else
                CondEnt_cont = objContratosInfo.CondEnt_cont
            End If

            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.TipoPgto_cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.TipoPgto_cont)
            Else
                TipoPgto_cont = objContratosInfo.TipoPgto_cont
            End If

            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.TipoEndPag_cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.TipoEndPag_cont)
            Else
                TipoEndPag_cont = objContratosInfo.TipoEndPag_cont
            End If

            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.Anexos_Cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.Anexos_Cont)
            Else
                Anexos_Cont = objContratosInfo.Anexos_Cont
            End If

            ' Controle_cont and TipoCont_cont sit between nullable columns but are assigned with
            ' no null test, matching GetInfoData.
            Controle_cont = objContratosInfo.Controle_cont
            TipoCont_cont = objContratosInfo.TipoCont_cont

            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.EmpPaga_cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.EmpPaga_cont)
            Else
                EmpPaga_cont = objContratosInfo.EmpPaga_cont
            End If

            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.EmpFatura_cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.EmpFatura_cont)
            Else
                EmpFatura_cont = objContratosInfo.EmpFatura_cont
            End If

            ' Copied with no null test, like the matching reads in GetInfoData. Parameters
            ' declares TipoServMat_Cont as SmallInt and both CasaDec columns as TinyInt.
            TipoServMat_Cont = objContratosInfo.TipoServMat_Cont
            CasaDecQtde_Cont = objContratosInfo.CasaDecQtde_Cont
            CasaDecPreco_Cont = objContratosInfo.CasaDecPreco_Cont

            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.MotivoAlter_cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.MotivoAlter_cont)
            Else
                MotivoAlter_cont = objContratosInfo.MotivoAlter_cont
            End If

            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.CarenciaBloqueioPrazo_cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.CarenciaBloqueioPrazo_cont)
            Else
                CarenciaBloqueioPrazo_cont = objContratosInfo.CarenciaBloqueioPrazo_cont
            End If

            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.Banco_cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.Banco_cont)
            Else
                Banco_cont = objContratosInfo.Banco_cont
            End If

            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.Conta_cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.Conta_cont)
            Else
                Conta_cont = objContratosInfo.Conta_cont
            End If

            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.CategMovFin_cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.CategMovFin_cont)
            Else
                CategMovFin_cont = objContratosInfo.CategMovFin_cont
            End If

            ' These two Bit columns are unconditional, while the three advance-limit columns after
            ' them may be null. A null ValorLimiteAdiant_cont in the source therefore clears any
            ' earlier limit on a reused row.
            ContratoAtual_cont = objContratosInfo.ContratoAtual_cont
            AdiantParcial_cont = objContratosInfo.AdiantParcial_cont

            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.NaoControlarEstAdiant_cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.NaoControlarEstAdiant_cont)
            Else
                NaoControlarEstAdiant_cont = objContratosInfo.NaoControlarEstAdiant_cont
            End If

            ' TipoValorLimiteAdiant_cont is a Bit in Parameters, so apart from null it carries one
            ' of two values.
            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.TipoValorLimiteAdiant_cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.TipoValorLimiteAdiant_cont)
            Else
                TipoValorLimiteAdiant_cont = objContratosInfo.TipoValorLimiteAdiant_cont
            End If

            If objContratosInfo.IsColumnNull(objContratosInfo.ColumnNames.ValorLimiteAdiant_cont) Then
                SetColumnNull(objContratosInfo.ColumnNames.ValorLimiteAdiant_cont)
            Else
                ValorLimiteAdiant_cont = objContratosInfo.ValorLimiteAdiant_cont
            End If

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace, so this Try
            ' adds no handling. Assignments made before a failure are not undone by this method.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates, then hands the whole info object to the base Insert. Unlike AddNew it does no key
    ''' search and no field-by-field copy, so null handling is left to the base class.
    ''' </summary>
    Public Sub Insert(ByVal objContratosInfo As ContratosInfo)

        Try
            Me.ValidaDados(objContratosInfo)
            MyBase.Insert(objContratosInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same shape as Insert: validation first, then the base Alter with the full object. If
    ''' validation throws, the base Alter is never reached.
    ''' </summary>
    Public Sub Alter(ByVal objContratosInfo As ContratosInfo)

        Try

            Me.ValidaDados(objContratosInfo)
            MyBase.Alter(objContratosInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Overload for callers that hold only the key. Empresa_cont is Int16 and Cod_cont is Int32,
    ''' matching the SmallInt and Int types declared for them in Parameters.
    ''' </summary>
    Public Sub Delete(ByVal Cod_cont As Int32, _
                      ByVal Empresa_cont As Int16)

        Try

            ' The overload called below validates its own input as well, so ValidaDELETE runs
            ' twice for each call on this path.
            Me.ValidaDELETE(Cod_cont, Empresa_cont)

            Dim objContratosInfo As New ContratosInfo

            ' Only the two key fields are filled. Every other field keeps the value a new
            ' ContratosInfo starts with.
            objContratosInfo.Cod_cont = Cod_cont
            objContratosInfo.Empresa_cont = Empresa_cont

            ' Goes to the ContratosInfo overload below, which validates again, calls the base
            ' Delete and removes the loaded row.
            Me.Delete(objContratosInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes in two steps. The base Delete handles the record itself, and then the matching row,
    ''' if it is loaded, is also removed from the local view. Validation comes first, so a throw
    ''' there stops the method before either step.
    ''' </summary>
    Public Sub Delete(ByVal objContratosInfo As ContratosInfo)

        Dim obj As New Contratos

        Try

            ' Only the key fields of the object are validated.
            Me.ValidaDELETE(objContratosInfo.Cod_cont, _
                                objContratosInfo.Empresa_cont)

            MyBase.Delete(objContratosInfo)

            ' The local cleanup applies only when rows are loaded. With RowCount 0 the method ends
            ' after the base Delete.
            If RowCount <> 0 Then

                ' The position and filter are saved before the key search because FindByPrimaryKey
                ' moves the current row. Without this, the caller's cursor would be left wherever
                ' the search and the delete put it.
                ArmazenarPosicaoEFiltro()

                ' The search uses a fresh object with only the two key fields, so any other values
                ' the caller put into objContratosInfo play no part in finding the row.
                Dim objContratosInfoKey As New ContratosInfo

                objContratosInfoKey.Cod_cont = objContratosInfo.Cod_cont
                objContratosInfoKey.Empresa_cont = objContratosInfo.Empresa_cont

                ' Called through MyBase, so the base class's key search runs even if this class or
                ' a derived one supplies its own FindByPrimaryKey.
                MyBase.FindByPrimaryKey(objContratosInfoKey)

                ' EOF means the key is not among the loaded rows. Nothing local is removed then,
                ' and only the restore below runs.
                If Not DefaultView.EOF Then
                    ' adAffectCurrent limits both the delete and the AcceptChanges call to the
                    ' single row the search landed on, leaving the other rows in the set as they
                    ' are.
                    DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Restores the position and filter saved above, so code iterating the view carries
                ' on from where it was before the delete.
                RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds a snapshot of the current row as a new ContratosInfo. The returned object is filled
    ''' by assignment, so moving the cursor afterwards does not change it.
    ''' </summary>
    Public Overloads Function GetInfoData() As ContratosInfo
        Dim objContratosInfo As New ContratosInfo

        ' This test fails when BOF or EOF is true, which means there is no current row. In that
        ' case a blank ContratosInfo is returned and no column is read.
        If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then

            ' The key columns and the other non-nullable columns are read directly. This is the
            ' same set that AddNew writes with no null test.
            objContratosInfo.Empresa_cont = Me.Empresa_cont
            objContratosInfo.Cod_cont = Me.Cod_cont
            objContratosInfo.Obra_cont = Me.Obra_cont
            objContratosInfo.CodPes_cont = Me.CodPes_cont

            ' A null column is left unset in the returned object, so the field keeps the value a
            ' new ContratosInfo starts with. Every null check below in this method works the same
            ' way.
            If Not IsColumnNull("Objeto_cont") Then
                objContratosInfo.Objeto_cont = Me.Objeto_cont
            End If

            If Not IsColumnNull("DtCriacao_cont") Then
                objContratosInfo.DtCriacao_cont = Me.DtCriacao_cont
            End If

            If Not IsColumnNull("DtInicio_cont") Then
                objContratosInfo.DtInicio_cont = Me.DtInicio_cont
            End If

            If Not IsColumnNull("DtFim_cont") Then
                objContratosInfo.DtFim_cont = Me.DtFim_cont
            End If

            If Not IsColumnNull("Quem_cont") Then
                objContratosInfo.Quem_cont = Me.Quem_cont
            End If

            If Not IsColumnNull("Situacao_cont") Then
                objContratosInfo.Situacao_cont = Me.Situacao_cont
            End If

            If Not IsColumnNull("Tipo_Cont") Then
                objContratosInfo.Tipo_Cont = Me.Tipo_Cont
            End If

            If Not IsColumnNull("Estagio_Cont") Then
                objContratosInfo.Estagio_Cont = Me.Estagio_Cont
            End If

            If Not IsColumnNull("Obs_cont") Then
                objContratosInfo.Obs_cont = Me.Obs_cont
            End If

            If Not IsColumnNull("Status_cont") Then
                objContratosInfo.Status_cont = Me.Status_cont
            End If

            If Not IsColumnNull("CondPag_cont") Then
                objContratosInfo.CondPag_cont = Me.CondPag_cont
            End If

            If Not IsColumnNull("EndPag_cont") Then
                objContratosInfo.EndPag_cont = Me.EndPag_cont
            End If

            If Not IsColumnNull("CondEnt_cont") Then
                objContratosInfo.CondEnt_cont = Me.CondEnt_cont
            End If

            If Not IsColumnNull("TipoPgto_cont") Then
                objContratosInfo.TipoPgto_cont = Me.TipoPgto_cont
            End If

            If Not IsColumnNull("TipoEndPag_cont") Then
                objContratosInfo.TipoEndPag_cont = Me.TipoEndPag_cont
            End If

            If Not IsColumnNull("Anexos_Cont") Then
                objContratosInfo.Anexos_Cont = Me.Anexos_Cont
            End If

            ' Controle_cont and TipoCont_cont have no null test here, mirroring AddNew, so they
            ' are always copied even when their neighbours are not.
            objContratosInfo.Controle_cont = Me.Controle_cont
            objContratosInfo.TipoCont_cont = Me.TipoCont_cont

            If Not IsColumnNull("EmpPaga_cont") Then
                objContratosInfo.EmpPaga_cont = Me.EmpPaga_cont
            End If

            If Not IsColumnNull("EmpFatura_cont") Then
                objContratosInfo.EmpFatura_cont = Me.EmpFatura_cont
            End If

            ' TipoServMat_Cont and both CasaDec columns are always copied, matching their
            ' unconditional assignment in AddNew.
            objContratosInfo.TipoServMat_Cont = Me.TipoServMat_Cont
            objContratosInfo.CasaDecQtde_Cont = Me.CasaDecQtde_Cont
            objContratosInfo.CasaDecPreco_Cont = Me.CasaDecPreco_Cont

            If Not IsColumnNull("MotivoAlter_cont") Then
                objContratosInfo.MotivoAlter_cont = Me.MotivoAlter_cont
            End If

            If Not IsColumnNull("CarenciaBloqueioPrazo_cont") Then
                objContratosInfo.CarenciaBloqueioPrazo_cont = Me.CarenciaBloqueioPrazo_cont
            End If

            If Not IsColumnNull("Banco_cont") Then
                objContratosInfo.Banco_cont = Me.Banco_cont
            End If

            If Not IsColumnNull("Conta_cont") Then
                objContratosInfo.Conta_cont = Me.Conta_cont
            End If

            If Not IsColumnNull("CategMovFin_cont") Then
                objContratosInfo.CategMovFin_cont = Me.CategMovFin_cont
            End If

            ' ContratoAtual_cont and AdiantParcial_cont are the last unconditional pair. The three
            ' advance-limit columns after them may come back unset.
            objContratosInfo.ContratoAtual_cont = Me.ContratoAtual_cont
            objContratosInfo.AdiantParcial_cont = Me.AdiantParcial_cont

            If Not IsColumnNull("NaoControlarEstAdiant_cont") Then
                objContratosInfo.NaoControlarEstAdiant_cont = Me.NaoControlarEstAdiant_cont
            End If

            If Not IsColumnNull("TipoValorLimiteAdiant_cont") Then
                objContratosInfo.TipoValorLimiteAdiant_cont = Me.TipoValorLimiteAdiant_cont
            End If

            If Not IsColumnNull("ValorLimiteAdiant_cont") Then
                objContratosInfo.ValorLimiteAdiant_cont = Me.ValorLimiteAdiant_cont
            End If

        End If

        ' Both branches return the same object type, so a result with no current row looks, to the
        ' caller, like a row whose values all match a new ContratosInfo.
        Return objContratosInfo
    End Function
#End Region

#Region "Procedures Auxiliares"
#End Region

#Region "Interfaces"
#End Region

#Region "Classes Aninhadas"
    ''' <summary>
    ''' Hidden from COM, unlike ContratosColumnNames below, which is marked ComClass. Every property
    ''' is Shared and calls UAUADODBUtil.CriaADODBAParameter on each read, with no caching, passing
    ''' the column name with an @ prefix, a type and a size.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters
        Public Shared ReadOnly Property Empresa_cont() As UAUADODB.Parameter
            Get
                ' A size of 0 is passed for fixed-width types such as SmallInt, Int, TinyInt,
                ' DateTime and Bit. Only the character columns and ValorLimiteAdiant_cont pass
                ' non-zero numbers.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cont", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Cod_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Cod_cont", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_cont() As UAUADODB.Parameter
            Get
                ' Obra_cont is declared 5 characters wide, the same as Tipo_Cont, Estagio_Cont and
                ' CategMovFin_cont.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_cont", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodPes_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_cont", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Objeto_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Objeto_cont", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property DtCriacao_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtCriacao_cont", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtInicio_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtInicio_cont", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtFim_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtFim_cont", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Quem_cont() As UAUADODB.Parameter
            Get
                ' Quem_cont is the narrowest text parameter after the 5-character ones, at 8
                ' characters.
                Return UAUADODBUtil.CriaADODBAParameter("@Quem_cont", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Situacao_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Situacao_cont", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_Cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_Cont", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Estagio_Cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Estagio_Cont", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_cont() As UAUADODB.Parameter
            Get
                ' NText with 1073741823, which is 2^30 - 1, the largest character count SQL Server
                ' allows for ntext.
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_cont", SqlDbType.NText, 1073741823)
            End Get
        End Property

        Public Shared ReadOnly Property Status_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Status_cont", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CondPag_cont() As UAUADODB.Parameter
            Get
                ' CondPag_cont and CondEnt_cont are the widest VarChar parameters, at 1000
                ' characters each.
                Return UAUADODBUtil.CriaADODBAParameter("@CondPag_cont", SqlDbType.VarChar, 1000)
            End Get
        End Property

        Public Shared ReadOnly Property EndPag_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EndPag_cont", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property CondEnt_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CondEnt_cont", SqlDbType.VarChar, 1000)
            End Get
        End Property

        Public Shared ReadOnly Property TipoPgto_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoPgto_cont", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoEndPag_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoEndPag_cont", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_Cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_Cont", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Controle_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Controle_cont", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoCont_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoCont_cont", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpPaga_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpPaga_cont", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpFatura_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpFatura_cont", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoServMat_Cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoServMat_Cont", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CasaDecQtde_Cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CasaDecQtde_Cont", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CasaDecPreco_Cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CasaDecPreco_Cont", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MotivoAlter_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MotivoAlter_cont", SqlDbType.VarChar, 200)
            End Get
        End Property

        Public Shared ReadOnly Property CarenciaBloqueioPrazo_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CarenciaBloqueioPrazo_cont", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Banco_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Banco_cont", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Conta_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Conta_cont", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property CategMovFin_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CategMovFin_cont", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ContratoAtual_cont() As UAUADODB.Parameter
            Get
                ' This and the next three parameters are Bit: ContratoAtual_cont,
                ' AdiantParcial_cont, NaoControlarEstAdiant_cont and TipoValorLimiteAdiant_cont.
                Return UAUADODBUtil.CriaADODBAParameter("@ContratoAtual_cont", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AdiantParcial_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AdiantParcial_cont", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NaoControlarEstAdiant_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NaoControlarEstAdiant_cont", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoValorLimiteAdiant_cont() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoValorLimiteAdiant_cont", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorLimiteAdiant_cont() As UAUADODB.Parameter
            Get
                ' The only parameter built from an ADO DataTypeEnum value instead of a SqlDbType,
                ' through an overload that takes two numbers, 18 and 6, after the type.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorLimiteAdiant_cont", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property


        ''' <summary>
        ''' Every property is Shared, so an instance carries no state and each parameter can be read
        ''' without creating one.
        ''' </summary>
        Public Sub New()
        End Sub

    End Class

    <ComClass()>
    Partial Public Class ContratosColumnNames

        ''' <summary>
        ''' These strings must match the literals GetInfoData passes to IsColumnNull, because
        ''' that method does not read this class. Renaming a column means changing both places.
        ''' </summary>
        Public ReadOnly Property Empresa_cont() As String
            Get
                ' Each getter returns a fixed literal equal to its own property name, and these
                ' are the same strings that GetInfoData passes to IsColumnNull.
                Return "Empresa_cont"
            End Get
        End Property

        Public ReadOnly Property Cod_cont() As String
            Get
                Return "Cod_cont"
            End Get
        End Property

        Public ReadOnly Property Obra_cont() As String
            Get
                Return "Obra_cont"
            End Get
        End Property

        Public ReadOnly Property CodPes_cont() As String
            Get
                Return "CodPes_cont"
            End Get
        End Property

        Public ReadOnly Property Objeto_cont() As String
            Get
                Return "Objeto_cont"
            End Get
        End Property

        Public ReadOnly Property DtCriacao_cont() As String
            Get
                Return "DtCriacao_cont"
            End Get
        End Property

        Public ReadOnly Property DtInicio_cont() As String
            Get
                Return "DtInicio_cont"
            End Get
        End Property

        Public ReadOnly Property DtFim_cont() As String
            Get
                Return "DtFim_cont"
            End Get
        End Property

        Public ReadOnly Property Quem_cont() As String
            Get
                Return "Quem_cont"
            End Get
        End Property

        Public ReadOnly Property Situacao_cont() As String
            Get
                Return "Situacao_cont"
            End Get
        End Property

        Public ReadOnly Property Tipo_Cont() As String
            Get
                Return "Tipo_Cont"
            End Get
        End Property

        Public ReadOnly Property Estagio_Cont() As String
            Get
                Return "Estagio_Cont"
            End Get
        End Property

        Public ReadOnly Property Obs_cont() As String
            Get
                Return "Obs_cont"
            End Get
        End Property

        Public ReadOnly Property Status_cont() As String
            Get
                Return "Status_cont"
            End Get
        End Property

        Public ReadOnly Property CondPag_cont() As String
            Get
                Return "CondPag_cont"
            End Get
        End Property

        Public ReadOnly Property EndPag_cont() As String
            Get
                Return "EndPag_cont"
            End Get
        End Property

        Public ReadOnly Property CondEnt_cont() As String
            Get
                Return "CondEnt_cont"
            End Get
        End Property

        Public ReadOnly Property TipoPgto_cont() As String
            Get
                Return "TipoPgto_cont"
            End Get
        End Property

        Public ReadOnly Property TipoEndPag_cont() As String
            Get
                Return "TipoEndPag_cont"
            End Get
        End Property

        Public ReadOnly Property Anexos_Cont() As String
            Get
                Return "Anexos_Cont"
            End Get
        End Property

        Public ReadOnly Property Controle_cont() As String
            Get
                Return "Controle_cont"
            End Get
        End Property

        Public ReadOnly Property TipoCont_cont() As String
            Get
                Return "TipoCont_cont"
            End Get
        End Property

        Public ReadOnly Property EmpPaga_cont() As String
            Get
                Return "EmpPaga_cont"
            End Get
        End Property

        Public ReadOnly Property EmpFatura_cont() As String
            Get
                Return "EmpFatura_cont"
            End Get
        End Property

        Public ReadOnly Property TipoServMat_Cont() As String
            Get
                Return "TipoServMat_Cont"
            End Get
        End Property

        Public ReadOnly Property CasaDecQtde_Cont() As String
            Get
                Return "CasaDecQtde_Cont"
            End Get
        End Property

        Public ReadOnly Property CasaDecPreco_Cont() As String
            Get
                Return "CasaDecPreco_Cont"
            End Get
        End Property

        Public ReadOnly Property MotivoAlter_cont() As String
            Get
                Return "MotivoAlter_cont"
            End Get
        End Property

        Public ReadOnly Property CarenciaBloqueioPrazo_cont() As String
            Get
                Return "CarenciaBloqueioPrazo_cont"
            End Get
        End Property

        Public ReadOnly Property Banco_cont() As String
            Get
                Return "Banco_cont"
            End Get
        End Property

        Public ReadOnly Property Conta_cont() As String
            Get
                Return "Conta_cont"
            End Get
        End Property

        Public ReadOnly Property CategMovFin_cont() As String
            Get
                Return "CategMovFin_cont"
            End Get
        End Property

        Public ReadOnly Property ContratoAtual_cont() As String
            Get
                Return "ContratoAtual_cont"
            End Get
        End Property

        Public ReadOnly Property AdiantParcial_cont() As String
            Get
                Return "AdiantParcial_cont"
            End Get
        End Property

        Public ReadOnly Property NaoControlarEstAdiant_cont() As String
            Get
                Return "NaoControlarEstAdiant_cont"
            End Get
        End Property

        Public ReadOnly Property TipoValorLimiteAdiant_cont() As String
            Get
                Return "TipoValorLimiteAdiant_cont"
            End Get
        End Property

        Public ReadOnly Property ValorLimiteAdiant_cont() As String
            Get
                Return "ValorLimiteAdiant_cont"
            End Get
        End Property

        ''' <summary>
        ''' ComClass needs a public constructor with no parameters so COM clients can create the
        ''' object, and this empty Sub New provides it.
        ''' </summary>
        Public Sub New()
        End Sub

    End Class

#End Region

End Class
