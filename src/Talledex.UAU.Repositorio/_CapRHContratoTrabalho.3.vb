' Moves contract data for the _CapRhCT columns between CapRHContratoTrabalhoInfo objects and the
' rows held by this SqlClientEntity, with NumCapRH_CapRhCT as the key. Parameters builds typed
' ADODB command parameters, one per column. AddNew copies an Info into the in-memory rowset.
' Insert and Alter validate an Info and pass it to the base class. Delete removes a record through
' the base and then drops the same row from the loaded rowset. GetInfoData reads the current row
' back into a new Info, and CapRHContratoTrabalhoColumnNames supplies column-name strings; each
' write path runs ValidaDados or ValidaDELETE before touching data.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Imports UAUADODB

Partial Public MustInherit Class _CapRHContratoTrabalho
    Inherits SqlClientEntity


    ''' <summary>
    ''' Hidden from COM through ComVisible(False). Every property is Shared and calls
    ''' CriaADODBAParameter on each access, so callers get a parameter built at that moment rather
    ''' than a cached field. Each name is "@" followed by the column name, which lets commands bind
    ''' by name. Fixed-width SQL types pass a size of 0; only the VarChar parameters pass a real
    ''' length.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters


        Public Shared ReadOnly Property NumCapRH_CapRhCT() As Parameter
            Get
                ' Int parameter for the key column, the one value AddNew, Delete and GetInfoData
                ' copy without any null check.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_CapRhCT", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TpAdmissao_CapRhCT() As Parameter
            Get
                ' TinyInt, like the other small coded fields below, so any value must fit in 0 to
                ' 255.
                Return UAUADODBUtil.CriaADODBAParameter("@TpAdmissao_CapRhCT", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property IndAdmissao_CapRhCT() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IndAdmissao_CapRhCT", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NatAtividade_CapRhCT() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NatAtividade_CapRhCT", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtTerminoContrato_CapRhCT() As Parameter
            Get
                ' DateTime with size 0; the type alone fixes the width.
                Return UAUADODBUtil.CriaADODBAParameter("@DtTerminoContrato_CapRhCT", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TrabTemporario_CapRhCT() As Parameter
            Get
                ' Bit parameter, so it carries only a true or false value.
                Return UAUADODBUtil.CriaADODBAParameter("@TrabTemporario_CapRhCT", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MotivoContratacao_CapRhCT() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MotivoContratacao_CapRhCT", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CpfSubstituido_CapRhCT() As Parameter
            Get
                ' VarChar with a declared length of 11, the width the parameter carries for this
                ' text.
                Return UAUADODBUtil.CriaADODBAParameter("@CpfSubstituido_CapRhCT", SqlDbType.VarChar, 11)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_CapRhCT() As Parameter
            Get
                ' VarChar of length 8, the narrowest text field except MtvDesligTSV_CapRhCT.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_CapRhCT", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_CapRhCT() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_CapRhCT", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoRegPrev_CapRhCT() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoRegPrev_CapRhCT", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoRegTrab_CapRhCT() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoRegTrab_CapRhCT", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CotaDeficiencia_CapRhCT() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CotaDeficiencia_CapRhCT", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property JustificativaContratacao_CapRhCT() As Parameter
            Get
                ' Length 999, matching the other free-text justification and description
                ' parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@JustificativaContratacao_CapRhCT", SqlDbType.VarChar, 999)
            End Get
        End Property

        Public Shared ReadOnly Property DescSalarioVariavel_CapRhCT() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DescSalarioVariavel_CapRhCT", SqlDbType.VarChar, 999)
            End Get
        End Property

        Public Shared ReadOnly Property EmpEduc_CapRhCT() As Parameter
            Get
                ' SmallInt, unlike the Int used for NumEntEduc_CapRhCT, so the two parameters hold
                ' different value ranges.
                Return UAUADODBUtil.CriaADODBAParameter("@EmpEduc_CapRhCT", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumEntEduc_CapRhCT() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumEntEduc_CapRhCT", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MtvDesligTSV_CapRhCT() As Parameter
            Get
                ' VarChar of length 2, the shortest text parameter in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@MtvDesligTSV_CapRhCT", SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property ClauAsseg_CapRhCT() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ClauAsseg_CapRhCT", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TmpParc_CapRhCT() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TmpParc_CapRhCT", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property JustificativaProrrogacao_CapRhCT() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@JustificativaProrrogacao_CapRhCT", SqlDbType.VarChar, 999)
            End Get
        End Property

        Public Shared ReadOnly Property ObjetoDeterminante_CapRhCT() As Parameter
            Get
                ' Length 255, shorter than the 999 used by the other long text fields.
                Return UAUADODBUtil.CriaADODBAParameter("@ObjetoDeterminante_CapRhCT", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property NrProcTrab_CapRhCT() As Parameter
            Get
                ' VarChar of length 20.
                Return UAUADODBUtil.CriaADODBAParameter("@NrProcTrab_CapRhCT", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property MatriculaTSVE_CapRhCT() As Parameter
            Get
                ' Bit parameter for the one non-key column that AddNew and GetInfoData copy
                ' without a null check.
                Return UAUADODBUtil.CriaADODBAParameter("@MatriculaTSVE_CapRhCT", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPesEntQualificadora_CapRhCT() As Parameter
            Get
                ' Int parameter, as is CodPesEstAtivPratica_CapRhCT below.
                Return UAUADODBUtil.CriaADODBAParameter("@CodPesEntQualificadora_CapRhCT", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPesEstAtivPratica_CapRhCT() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPesEstAtivPratica_CapRhCT", SqlDbType.Int, 0)
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Stages an Info in the in-memory rowset without sending anything itself. It validates first,
    ''' then either positions on an existing row with the same key or appends one, and copies every
    ''' column across. A null column in the Info becomes SetColumnNull on the row rather than a
    ''' typed default.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCapRHContratoTrabalhoInfo As CapRHContratoTrabalhoInfo)
        Try
            ' Runs before any row is added or moved, so invalid data leaves the rowset unchanged.
            ValidaDados(objCapRHContratoTrabalhoInfo)

            ' With an empty rowset there is nothing to search, so the lookup is skipped and a row
            ' is appended directly.
            If RowCount <> 0 Then
                ' Searches by the Info's key, which decides below whether a row already exists.
                FindByPrimaryKey(objCapRHContratoTrabalhoInfo)

                ' EOF after the lookup means no row matched, so a new one is appended. Otherwise
                ' no row is added, and the assignments that follow go to whichever row the lookup
                ' left current.
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If


            ' Copied with no null check, so the key is always written to the row.
            NumCapRH_CapRhCT = objCapRHContratoTrabalhoInfo.NumCapRH_CapRhCT

            ' The null test reads the Info's own null state by column name. The column is
            ' therefore nulled on the row instead of receiving whatever default the Info's typed
            ' property returns. The same pattern repeats for each nullable column below.
            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.TpAdmissao_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.TpAdmissao_CapRhCT)
            Else
                TpAdmissao_CapRhCT = objCapRHContratoTrabalhoInfo.TpAdmissao_CapRhCT
            End If

            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.IndAdmissao_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.IndAdmissao_CapRhCT)
            Else
                IndAdmissao_CapRhCT = objCapRHContratoTrabalhoInfo.IndAdmissao_CapRhCT
            End If

            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.NatAtividade_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.NatAtividade_CapRhCT)
            Else
                NatAtividade_CapRhCT = objCapRHContratoTrabalhoInfo.NatAtividade_CapRhCT
            End If

            ' For a date, this keeps a missing end date as null rather than a default DateTime
            ' value.
            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.DtTerminoContrato_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.DtTerminoContrato_CapRhCT)
            Else
                DtTerminoContrato_CapRhCT = objCapRHContratoTrabalhoInfo.DtTerminoContrato_CapRhCT
            End If

            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.TrabTemporario_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.TrabTemporario_CapRhCT)
            Else
                TrabTemporario_CapRhCT = objCapRHContratoTrabalhoInfo.TrabTemporario_CapRhCT
            End If

            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.MotivoContratacao_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.MotivoContratacao_CapRhCT)
            Else
                MotivoContratacao_CapRhCT = objCapRHContratoTrabalhoInfo.MotivoContratacao_CapRhCT
            End If

            ' A null CPF stays null on the row; only a set value is assigned, and it goes through
            ' the property setter.
            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.CpfSubstituido_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.CpfSubstituido_CapRhCT)
            Else
                CpfSubstituido_CapRhCT = objCapRHContratoTrabalhoInfo.CpfSubstituido_CapRhCT
            End If

            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.UsrAlt_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.UsrAlt_CapRhCT)
            Else
                UsrAlt_CapRhCT = objCapRHContratoTrabalhoInfo.UsrAlt_CapRhCT
            End If

            ' Like UsrAlt_CapRhCT above, this field is copied from the Info as given; nothing in
            ' this method stamps the current user or time.
            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.DataAlt_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.DataAlt_CapRhCT)
            Else
                DataAlt_CapRhCT = objCapRHContratoTrabalhoInfo.DataAlt_CapRhCT
            End If

            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.TipoRegPrev_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.TipoRegPrev_CapRhCT)
            Else
                TipoRegPrev_CapRhCT = objCapRHContratoTrabalhoInfo.TipoRegPrev_CapRhCT
            End If

            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.TipoRegTrab_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.TipoRegTrab_CapRhCT)
            Else
                TipoRegTrab_CapRhCT = objCapRHContratoTrabalhoInfo.TipoRegTrab_CapRhCT
            End If

            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.CotaDeficiencia_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.CotaDeficiencia_CapRhCT)
            Else
                CotaDeficiencia_CapRhCT = objCapRHContratoTrabalhoInfo.CotaDeficiencia_CapRhCT
            End If

            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.JustificativaContratacao_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.JustificativaContratacao_CapRhCT)
            Else
                JustificativaContratacao_CapRhCT = objCapRHContratoTrabalhoInfo.JustificativaContratacao_CapRhCT
            End If

            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.DescSalarioVariavel_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.DescSalarioVariavel_CapRhCT)
            Else
                DescSalarioVariavel_CapRhCT = objCapRHContratoTrabalhoInfo.DescSalarioVariavel_CapRhCT
            End If

            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.EmpEduc_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.EmpEduc_CapRhCT)
            Else
                EmpEduc_CapRhCT = objCapRHContratoTrabalhoInfo.EmpEduc_CapRhCT
            End If

            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.NumEntEduc_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.NumEntEduc_CapRhCT)
            Else
                NumEntEduc_CapRhCT = objCapRHContratoTrabalhoInfo.NumEntEduc_CapRhCT
            End If

            ' A null motive stays null on the row; a set value is assigned as given.
            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.MtvDesligTSV_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.MtvDesligTSV_CapRhCT)
            Else
                MtvDesligTSV_CapRhCT = objCapRHContratoTrabalhoInfo.MtvDesligTSV_CapRhCT
            End If

            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.ClauAsseg_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.ClauAsseg_CapRhCT)
            Else
                ClauAsseg_CapRhCT = objCapRHContratoTrabalhoInfo.ClauAsseg_CapRhCT
            End If

            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.TmpParc_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.TmpParc_CapRhCT)
            Else
                TmpParc_CapRhCT = objCapRHContratoTrabalhoInfo.TmpParc_CapRhCT
            End If

            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.JustificativaProrrogacao_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.JustificativaProrrogacao_CapRhCT)
            Else
                JustificativaProrrogacao_CapRhCT = objCapRHContratoTrabalhoInfo.JustificativaProrrogacao_CapRhCT
            End If

            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.ObjetoDeterminante_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.ObjetoDeterminante_CapRhCT)
            Else
                ObjetoDeterminante_CapRhCT = objCapRHContratoTrabalhoInfo.ObjetoDeterminante_CapRhCT
            End If

            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.NrProcTrab_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.NrProcTrab_CapRhCT)
            Else
                NrProcTrab_CapRhCT = objCapRHContratoTrabalhoInfo.NrProcTrab_CapRhCT
            End If

            ' Assigned directly, without the IsColumnNull test used for the surrounding columns,
            ' so this column always receives the Info's property value.
            MatriculaTSVE_CapRhCT = objCapRHContratoTrabalhoInfo.MatriculaTSVE_CapRhCT

            ' The names passed to IsColumnNull here come from the Info's ColumnNames.
            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.CodPesEntQualificadora_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.CodPesEntQualificadora_CapRhCT)
            Else
                CodPesEntQualificadora_CapRhCT = objCapRHContratoTrabalhoInfo.CodPesEntQualificadora_CapRhCT
            End If

            If objCapRHContratoTrabalhoInfo.IsColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.CodPesEstAtivPratica_CapRhCT) = True Then
                SetColumnNull(objCapRHContratoTrabalhoInfo.ColumnNames.CodPesEstAtivPratica_CapRhCT)
            Else
                CodPesEstAtivPratica_CapRhCT = objCapRHContratoTrabalhoInfo.CodPesEstAtivPratica_CapRhCT
            End If

        Catch ex As Exception
            ' A bare Throw rethrows the caught exception unchanged, keeping its original stack
            ' trace. The Try block adds no handling of its own, and the same applies in the
            ' methods below.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then passes the whole Info to the base Insert. Unlike AddNew, nothing here
    ''' touches the in-memory row.
    ''' </summary>
    Public Sub Insert(ByVal objCapRHContratoTrabalhoInfo As CapRHContratoTrabalhoInfo)
        Try

            ' ValidaDados must succeed before the base call, so a rejected Info never reaches
            ' MyBase.Insert.
            ValidaDados(objCapRHContratoTrabalhoInfo)
            MyBase.Insert(objCapRHContratoTrabalhoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Same order as Insert: validate first, then let the base Alter handle the Info.
    ''' </summary>
    Public Sub Alter(ByVal objCapRHContratoTrabalhoInfo As CapRHContratoTrabalhoInfo)
        Try

            ValidaDados(objCapRHContratoTrabalhoInfo)
            MyBase.Alter(objCapRHContratoTrabalhoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Key-only overload. It builds an Info holding just the key and forwards it to the Info
    ''' overload, which performs the actual delete.
    ''' </summary>
    Public Sub Delete(ByVal NumCapRH_CapRhCT As Integer)

        Try
            ' Validation here runs before the Info is built. The Info overload calls ValidaDELETE
            ' again with the same key, so on this path it runs twice.
            ValidaDELETE(NumCapRH_CapRhCT)

            ' A fresh Info keeps every column but the key at its defaults, so only the key
            ' identifies the row to delete.
            Dim objCapRHContratoTrabalhoInfo As New CapRHContratoTrabalhoInfo
            objCapRHContratoTrabalhoInfo.NumCapRH_CapRhCT = NumCapRH_CapRhCT


            ' Resolves to the Info overload below, since its argument is a
            ' CapRHContratoTrabalhoInfo.
            Delete(objCapRHContratoTrabalhoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same keyed row from the loaded rowset so
    ''' the two agree. The rowset's cursor position and filter are saved before the lookup and
    ''' restored after it.
    ''' </summary>
    Public Sub Delete(ByVal objCapRHContratoTrabalhoInfo As CapRHContratoTrabalhoInfo)

        Dim objCapRHContratoTrabalho As New CapRHContratoTrabalho

        Try
            ' Validation comes first, so a rejected key stops before anything is deleted.
            ValidaDELETE(objCapRHContratoTrabalhoInfo.NumCapRH_CapRhCT)

            ' Removal goes through the base class. The code below only brings the local rowset
            ' into line with it.
            MyBase.Delete(objCapRHContratoTrabalhoInfo)

            ' With no loaded rows there is no local copy to remove, so the sync step is skipped.
            If RowCount <> 0 Then

                ' Saved before FindByPrimaryKey, because the lookup changes the current position;
                ' RestaurarPosicaoFiltro below puts it back.
                ArmazenarPosicaoEFiltro()

                ' A new Info with only the key keeps the lookup to the primary key, whatever else
                ' the caller's Info holds.
                Dim objCapRHContratoTrabalhoInfo2 As New CapRHContratoTrabalhoInfo
                objCapRHContratoTrabalhoInfo2.NumCapRH_CapRhCT = objCapRHContratoTrabalhoInfo.NumCapRH_CapRhCT

                FindByPrimaryKey(objCapRHContratoTrabalhoInfo2)

                ' Not EOF means the lookup found the row locally, so it can be removed from the
                ' view. When no row matches, nothing local is deleted.
                If DefaultView.EOF <> True Then

                    ' Deletes the row the lookup left current in the view.
                    DefaultView.Delete()

                    ' adAffectCurrent limits the accept to the current record, so pending changes
                    ' on other loaded rows are left as they were.
                    AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

                End If

                ' Runs whether or not a matching row was found, so the caller's position and
                ' filter come back either way.
                RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception

            ' Rethrows unchanged, as in the other methods.
            Throw

        End Try
    End Sub


    ''' <summary>
    ''' Builds an Info from the current row of the view. The result is always a new object and is
    ''' never Nothing. With no current row it holds only its defaults.
    ''' </summary>
    Public Function GetInfoData() As CapRHContratoTrabalhoInfo

        ' Declared and created on separate lines, but the object is always created before any
        ' branch, so the function never returns Nothing.
        Dim objCapRHContratoTrabalhoInfo As CapRHContratoTrabalhoInfo

        objCapRHContratoTrabalhoInfo = New CapRHContratoTrabalhoInfo

        ' This is False when BOF or EOF is true, which means there is no current row.
        If (DefaultView.EOF Or DefaultView.BOF) = False Then

            ' Copied unconditionally, like in AddNew, so the key property is always read from the
            ' row when a current row exists.
            objCapRHContratoTrabalhoInfo.NumCapRH_CapRhCT = NumCapRH_CapRhCT

            ' A null column is left unset in the Info, so the Info keeps its own default for that
            ' field.
            If Not IsColumnNull("TpAdmissao_CapRhCT") Then
                ' The typed property reads the current row, so every value in this block comes
                ' from the same record the EOF and BOF test checked.
                objCapRHContratoTrabalhoInfo.TpAdmissao_CapRhCT = TpAdmissao_CapRhCT
            End If

            If Not IsColumnNull("IndAdmissao_CapRhCT") Then
                objCapRHContratoTrabalhoInfo.IndAdmissao_CapRhCT = IndAdmissao_CapRhCT
            End If

            If Not IsColumnNull("NatAtividade_CapRhCT") Then
                objCapRHContratoTrabalhoInfo.NatAtividade_CapRhCT = NatAtividade_CapRhCT
            End If

            If Not IsColumnNull("DtTerminoContrato_CapRhCT") Then
                ' A null end date leaves the Info's date at its own default, so the caller must
                ' check the Info's null state rather than compare dates.
                objCapRHContratoTrabalhoInfo.DtTerminoContrato_CapRhCT = DtTerminoContrato_CapRhCT
            End If

            If Not IsColumnNull("TrabTemporario_CapRhCT") Then
                objCapRHContratoTrabalhoInfo.TrabTemporario_CapRhCT = TrabTemporario_CapRhCT
            End If

            If Not IsColumnNull("MotivoContratacao_CapRhCT") Then
                objCapRHContratoTrabalhoInfo.MotivoContratacao_CapRhCT = MotivoContratacao_CapRhCT
            End If

            If Not IsColumnNull("CpfSubstituido_CapRhCT") Then
                ' Only a non-null CPF is copied; otherwise the Info keeps its default text.
                objCapRHContratoTrabalhoInfo.CpfSubstituido_CapRhCT = CpfSubstituido_CapRhCT
            End If

            If Not IsColumnNull("UsrAlt_CapRhCT") Then
                objCapRHContratoTrabalhoInfo.UsrAlt_CapRhCT = UsrAlt_CapRhCT
            End If

            If Not IsColumnNull("DataAlt_CapRhCT") Then
                objCapRHContratoTrabalhoInfo.DataAlt_CapRhCT = DataAlt_CapRhCT
            End If

            If Not IsColumnNull("TipoRegPrev_CapRhCT") Then
                objCapRHContratoTrabalhoInfo.TipoRegPrev_CapRhCT = TipoRegPrev_CapRhCT
            End If

            If Not IsColumnNull("TipoRegTrab_CapRhCT") Then
                objCapRHContratoTrabalhoInfo.TipoRegTrab_CapRhCT = TipoRegTrab_CapRhCT
            End If

            If Not IsColumnNull("CotaDeficiencia_CapRhCT") Then
                objCapRHContratoTrabalhoInfo.CotaDeficiencia_CapRhCT = CotaDeficiencia_CapRhCT
            End If

            If Not IsColumnNull("JustificativaContratacao_CapRhCT") Then
                objCapRHContratoTrabalhoInfo.JustificativaContratacao_CapRhCT = JustificativaContratacao_CapRhCT
            End If

            If Not IsColumnNull("DescSalarioVariavel_CapRhCT") Then
                objCapRHContratoTrabalhoInfo.DescSalarioVariavel_CapRhCT = DescSalarioVariavel_CapRhCT
            End If

            If Not IsColumnNull("EmpEduc_CapRhCT") Then
                objCapRHContratoTrabalhoInfo.EmpEduc_CapRhCT = EmpEduc_CapRhCT
            End If

            If Not IsColumnNull("NumEntEduc_CapRhCT") Then
                objCapRHContratoTrabalhoInfo.NumEntEduc_CapRhCT = NumEntEduc_CapRhCT
            End If

            If Not IsColumnNull("MtvDesligTSV_CapRhCT") Then
                objCapRHContratoTrabalhoInfo.MtvDesligTSV_CapRhCT = MtvDesligTSV_CapRhCT
            End If

            If Not IsColumnNull("ClauAsseg_CapRhCT") Then
                objCapRHContratoTrabalhoInfo.ClauAsseg_CapRhCT = ClauAsseg_CapRhCT
            End If

            If Not IsColumnNull("TmpParc_CapRhCT") Then
                objCapRHContratoTrabalhoInfo.TmpParc_CapRhCT = TmpParc_CapRhCT
            End If

            If Not IsColumnNull("JustificativaProrrogacao_CapRhCT") Then
                objCapRHContratoTrabalhoInfo.JustificativaProrrogacao_CapRhCT = JustificativaProrrogacao_CapRhCT
            End If

            If Not IsColumnNull("ObjetoDeterminante_CapRhCT") Then
                objCapRHContratoTrabalhoInfo.ObjetoDeterminante_CapRhCT = ObjetoDeterminante_CapRhCT
            End If

            If Not IsColumnNull("NrProcTrab_CapRhCT") Then
                objCapRHContratoTrabalhoInfo.NrProcTrab_CapRhCT = NrProcTrab_CapRhCT
            End If

            ' Read without an IsColumnNull test, unlike the columns around it, so this property is
            ' always assigned from the row when a current row exists.
            objCapRHContratoTrabalhoInfo.MatriculaTSVE_CapRhCT = MatriculaTSVE_CapRhCT

            ' Tested by the literal name "CodPesEntQualificadora_CapRhCT". The same literal-name
            ' test covers CodPesEstAtivPratica_CapRhCT below.
            If Not IsColumnNull("CodPesEntQualificadora_CapRhCT") Then
                objCapRHContratoTrabalhoInfo.CodPesEntQualificadora_CapRhCT = CodPesEntQualificadora_CapRhCT
            End If

            If Not IsColumnNull("CodPesEstAtivPratica_CapRhCT") Then
                objCapRHContratoTrabalhoInfo.CodPesEstAtivPratica_CapRhCT = CodPesEstAtivPratica_CapRhCT
            End If


        End If

        ' When no current row exists, only the object built above is returned, with none of the
        ' row's values copied.
        Return objCapRHContratoTrabalhoInfo

    End Function


    <ComClass()> _
    Partial Public Class CapRHContratoTrabalhoColumnNames

        ''' <summary>
        ''' These strings must match the literal column names passed to IsColumnNull in
        ''' GetInfoData. Renaming a column means changing both places and the matching parameter
        ''' name.
        ''' </summary>
        Public ReadOnly Property NumCapRH_CapRhCT() As String
            Get
                ' Each property returns the column name as a fixed string. Each string matches the
                ' name AddNew passes to SetColumnNull and the literal GetInfoData tests with
                ' IsColumnNull.
                Return "NumCapRH_CapRhCT"
            End Get
        End Property

        Public ReadOnly Property TpAdmissao_CapRhCT() As String
            Get
                ' Same text as the TpAdmissao_CapRhCT parameter name without its "@" prefix, so
                ' the parameter, the column name and the null test must all change together.
                Return "TpAdmissao_CapRhCT"
            End Get
        End Property

        Public ReadOnly Property IndAdmissao_CapRhCT() As String
            Get
                Return "IndAdmissao_CapRhCT"
            End Get
        End Property

        Public ReadOnly Property NatAtividade_CapRhCT() As String
            Get
                Return "NatAtividade_CapRhCT"
            End Get
        End Property

        Public ReadOnly Property DtTerminoContrato_CapRhCT() As String
            Get
                ' Same name as the DateTime parameter above; any rename must keep the two aligned.
                Return "DtTerminoContrato_CapRhCT"
            End Get
        End Property

        Public ReadOnly Property TrabTemporario_CapRhCT() As String
            Get
                Return "TrabTemporario_CapRhCT"
            End Get
        End Property

        Public ReadOnly Property MotivoContratacao_CapRhCT() As String
            Get
                Return "MotivoContratacao_CapRhCT"
            End Get
        End Property

        Public ReadOnly Property CpfSubstituido_CapRhCT() As String
            Get
                ' Matches the literal tested in GetInfoData and the name used for the CPF column
                ' in AddNew.
                Return "CpfSubstituido_CapRhCT"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_CapRhCT() As String
            Get
                ' Returned as a constant; each call gives the same text.
                Return "UsrAlt_CapRhCT"
            End Get
        End Property

        Public ReadOnly Property DataAlt_CapRhCT() As String
            Get
                Return "DataAlt_CapRhCT"
            End Get
        End Property

        Public ReadOnly Property TipoRegPrev_CapRhCT() As String
            Get
                Return "TipoRegPrev_CapRhCT"
            End Get
        End Property

        Public ReadOnly Property TipoRegTrab_CapRhCT() As String
            Get
                Return "TipoRegTrab_CapRhCT"
            End Get
        End Property

        Public ReadOnly Property CotaDeficiencia_CapRhCT() As String
            Get
                Return "CotaDeficiencia_CapRhCT"
            End Get
        End Property

        Public ReadOnly Property JustificativaContratacao_CapRhCT() As String
            Get
                ' Same name used for the 999-length parameter above and for the null test in
                ' GetInfoData.
                Return "JustificativaContratacao_CapRhCT"
            End Get
        End Property

        Public ReadOnly Property DescSalarioVariavel_CapRhCT() As String
            Get
                Return "DescSalarioVariavel_CapRhCT"
            End Get
        End Property

        Public ReadOnly Property EmpEduc_CapRhCT() As String
            Get
                Return "EmpEduc_CapRhCT"
            End Get
        End Property

        Public ReadOnly Property NumEntEduc_CapRhCT() As String
            Get
                Return "NumEntEduc_CapRhCT"
            End Get
        End Property

        Public ReadOnly Property MtvDesligTSV_CapRhCT() As String
            Get
                ' Same name used for the 2-length VarChar parameter above and for the null
                ' handling in AddNew.
                Return "MtvDesligTSV_CapRhCT"
            End Get
        End Property

        Public ReadOnly Property ClauAsseg_CapRhCT() As String
            Get
                Return "ClauAsseg_CapRhCT"
            End Get
        End Property

        Public ReadOnly Property TmpParc_CapRhCT() As String
            Get
                ' Same name used for the TinyInt parameter above and for the null test in
                ' GetInfoData.
                Return "TmpParc_CapRhCT"
            End Get
        End Property

        Public ReadOnly Property JustificativaProrrogacao_CapRhCT() As String
            Get
                Return "JustificativaProrrogacao_CapRhCT"
            End Get
        End Property

        Public ReadOnly Property ObjetoDeterminante_CapRhCT() As String
            Get
                Return "ObjetoDeterminante_CapRhCT"
            End Get
        End Property

        Public ReadOnly Property NrProcTrab_CapRhCT() As String
            Get
                ' Same name used for the 20-length VarChar parameter above and for the null test
                ' in GetInfoData.
                Return "NrProcTrab_CapRhCT"
            End Get
        End Property

        Public ReadOnly Property MatriculaTSVE_CapRhCT() As String
            Get
                ' This column has no null test in AddNew or GetInfoData, but its name is still
                ' listed so code that builds column lists can refer to it.
                Return "MatriculaTSVE_CapRhCT"
            End Get
        End Property

    End Class


End Class
