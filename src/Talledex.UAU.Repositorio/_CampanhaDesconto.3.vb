' Moves CampanhaDesconto records between a CampanhaDescontoInfo object and the rows this entity
' holds, and runs ValidaDados or ValidaDELETE before each call to the base class's insert, alter
' and delete. AddNew copies an info into the current row, which is either an existing row found by
' key or a newly appended one. GetInfoData copies the current row back out. Both methods treat the
' same twelve columns as nullable. The delete path removes the record through the base class and
' then, if rows are loaded, drops the matching local row between a save and a restore of the
' view's position and filter. The nested Parameters and CampanhaDescontoColumnNames classes give
' ADODB parameters and column-name strings for the same set of columns.
Partial Public MustInherit Class _CampanhaDesconto
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' ValidaDados runs before any row is added or written, so if it throws, the loaded rows stay
    ''' as they were. Num_cd is never assigned in this method, so the row's key is whatever the
    ''' found row already had or whatever MyBase.AddNew gave the new row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCampanhaDescontoInfo As CampanhaDescontoInfo)
        Try
            ValidaDados(objCampanhaDescontoInfo)

            ' With no loaded rows there is nothing to match, so a row is appended straight away.
            ' Otherwise FindByPrimaryKey runs first. If the view then stands at EOF, no row
            ' matched and one is appended; if not, the assignments below overwrite the row the
            ' search found.
            If RowCount <> 0 Then
                FindByPrimaryKey(objCampanhaDescontoInfo)

                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Columns without a null branch are copied unconditionally, so the info's value always
            ' lands in the row, even when it is just the info's default.
            Me.Descr_cd = objCampanhaDescontoInfo.Descr_cd
            Me.ConfiguracaoPorEmpresa_dc = objCampanhaDescontoInfo.ConfiguracaoPorEmpresa_dc

            ' For a nullable column, the row is set to null explicitly when the info reports null,
            ' instead of copying the property's value. GetInfoData null-checks the same twelve
            ' columns, so a new nullable column needs a branch in both methods.
            If objCampanhaDescontoInfo.IsColumnNull(objCampanhaDescontoInfo.ColumnNames().DataInicio_cd) Then
                Me.SetColumnNull(objCampanhaDescontoInfo.ColumnNames().DataInicio_cd)
            Else
                Me.DataInicio_cd = objCampanhaDescontoInfo.DataInicio_cd
            End If

            If objCampanhaDescontoInfo.IsColumnNull(objCampanhaDescontoInfo.ColumnNames().DataTermino_cd) Then
                Me.SetColumnNull(objCampanhaDescontoInfo.ColumnNames().DataTermino_cd)
            Else
                Me.DataTermino_cd = objCampanhaDescontoInfo.DataTermino_cd
            End If

            ' DataCad_cd and UsrCad_cd are taken from the info like any other field. Nothing here
            ' fills them in, so the caller has to set them.
            Me.DataCad_cd = objCampanhaDescontoInfo.DataCad_cd

            Me.UsrCad_cd = objCampanhaDescontoInfo.UsrCad_cd

            Me.AtInat_cd = objCampanhaDescontoInfo.AtInat_cd

            If objCampanhaDescontoInfo.IsColumnNull(objCampanhaDescontoInfo.ColumnNames().TipoDesconto_cd) Then
                Me.SetColumnNull(objCampanhaDescontoInfo.ColumnNames().TipoDesconto_cd)
            Else
                Me.TipoDesconto_cd = objCampanhaDescontoInfo.TipoDesconto_cd
            End If

            If objCampanhaDescontoInfo.IsColumnNull(objCampanhaDescontoInfo.ColumnNames().QtdeParcelasSemAtraso_cd) Then
                Me.SetColumnNull(objCampanhaDescontoInfo.ColumnNames().QtdeParcelasSemAtraso_cd)
            Else
                Me.QtdeParcelasSemAtraso_cd = objCampanhaDescontoInfo.QtdeParcelasSemAtraso_cd
            End If

            If objCampanhaDescontoInfo.IsColumnNull(objCampanhaDescontoInfo.ColumnNames().Anexos_cd) Then
                Me.SetColumnNull(objCampanhaDescontoInfo.ColumnNames().Anexos_cd)
            Else
                Me.Anexos_cd = objCampanhaDescontoInfo.Anexos_cd
            End If

            If objCampanhaDescontoInfo.IsColumnNull(objCampanhaDescontoInfo.ColumnNames().DataInicioVenda_cd) Then
                Me.SetColumnNull(objCampanhaDescontoInfo.ColumnNames().DataInicioVenda_cd)
            Else
                Me.DataInicioVenda_cd = objCampanhaDescontoInfo.DataInicioVenda_cd
            End If

            If objCampanhaDescontoInfo.IsColumnNull(objCampanhaDescontoInfo.ColumnNames().DataTerminoVenda_cd) Then
                Me.SetColumnNull(objCampanhaDescontoInfo.ColumnNames().DataTerminoVenda_cd)
            Else
                Me.DataTerminoVenda_cd = objCampanhaDescontoInfo.DataTerminoVenda_cd
            End If

            If objCampanhaDescontoInfo.IsColumnNull(objCampanhaDescontoInfo.ColumnNames().QtdeParcelasRec_cd) Then
                Me.SetColumnNull(objCampanhaDescontoInfo.ColumnNames().QtdeParcelasRec_cd)
            Else
                Me.QtdeParcelasRec_cd = objCampanhaDescontoInfo.QtdeParcelasRec_cd
            End If

            ' ValMinimoRecebimento_cd has no null branch, unlike the columns around it.
            ' GetInfoData also reads it without a null check.
            Me.ValMinimoRecebimento_cd = objCampanhaDescontoInfo.ValMinimoRecebimento_cd

            If objCampanhaDescontoInfo.IsColumnNull(objCampanhaDescontoInfo.ColumnNames().InadimplenciaInicial_cd) Then
                Me.SetColumnNull(objCampanhaDescontoInfo.ColumnNames().InadimplenciaInicial_cd)
            Else
                Me.InadimplenciaInicial_cd = objCampanhaDescontoInfo.InadimplenciaInicial_cd
            End If

            If objCampanhaDescontoInfo.IsColumnNull(objCampanhaDescontoInfo.ColumnNames().InadimplenciaFinal_cd) Then
                Me.SetColumnNull(objCampanhaDescontoInfo.ColumnNames().InadimplenciaFinal_cd)
            Else
                Me.InadimplenciaFinal_cd = objCampanhaDescontoInfo.InadimplenciaFinal_cd
            End If

            Me.TipoFaixa_cd = objCampanhaDescontoInfo.TipoFaixa_cd

            Me.PontuaSemAntecipacao_cd = objCampanhaDescontoInfo.PontuaSemAntecipacao_cd

            Me.PontuaAtrasadas_cd = objCampanhaDescontoInfo.PontuaAtrasadas_cd

            Me.PorcentagemDesconto_cd = objCampanhaDescontoInfo.PorcentagemDesconto_cd

            Me.DescontarQualParcela_cd = objCampanhaDescontoInfo.DescontarQualParcela_cd

            If objCampanhaDescontoInfo.IsColumnNull(objCampanhaDescontoInfo.ColumnNames().VencimentoParcelaInicio_cd) Then
                Me.SetColumnNull(objCampanhaDescontoInfo.ColumnNames().VencimentoParcelaInicio_cd)
            Else
                Me.VencimentoParcelaInicio_cd = objCampanhaDescontoInfo.VencimentoParcelaInicio_cd
            End If

            If objCampanhaDescontoInfo.IsColumnNull(objCampanhaDescontoInfo.ColumnNames().VencimentoParcelaFim_cd) Then
                Me.SetColumnNull(objCampanhaDescontoInfo.ColumnNames().VencimentoParcelaFim_cd)
            Else
                Me.VencimentoParcelaFim_cd = objCampanhaDescontoInfo.VencimentoParcelaFim_cd
            End If

            ' The Inicio/Fim pairs in this group are copied independently. This method checks no
            ' ordering between the two values of a pair.
            Me.DiasDeAdimplenciaInicio_cd = objCampanhaDescontoInfo.DiasDeAdimplenciaInicio_cd

            Me.DiasDeAdimplenciaFim_cd = objCampanhaDescontoInfo.DiasDeAdimplenciaFim_cd

            Me.AdimplenciaSoEmParcDaCampanha_cd = objCampanhaDescontoInfo.AdimplenciaSoEmParcDaCampanha_cd

            Me.QtdParcInadimplenteInicio_cd = objCampanhaDescontoInfo.QtdParcInadimplenteInicio_cd

            Me.QtdParcInadimplenteFim_cd = objCampanhaDescontoInfo.QtdParcInadimplenteFim_cd

            Me.InadimplenciaSoEmParcDaCampanha_cd = objCampanhaDescontoInfo.InadimplenciaSoEmParcDaCampanha_cd

            Me.PendAprov_cd = objCampanhaDescontoInfo.PendAprov_cd

        Catch ex As Exception
            ' Throw with no operand rethrows the caught exception with its original stack trace,
            ' so this Try block leaves behaviour unchanged. The same holds for the Try blocks in
            ' the methods below.
            Throw
        End Try
    End Sub

	''' <summary>
	''' Validates, passes the whole info to the base Insert, and then returns the info's Num_cd.
	''' Because Num_cd is read after that call, the caller gets any key the base call writes back
	''' into the info; if nothing writes it, the caller's own Num_cd comes back. Unlike AddNew, this
	''' method does not touch the loaded rows.
	''' </summary>
	Public Function Insert(ByVal objCampanhaDescontoInfo As CampanhaDescontoInfo) as Integer
        Try
            ValidaDados(objCampanhaDescontoInfo)

			MyBase.Insert(objCampanhaDescontoInfo)

			return objCampanhaDescontoInfo.Num_cd
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same validation as Insert, then calls the base Alter with the full info. The loaded
    ''' rows are not changed here, so a caller holding them sees the old values until it reloads.
    ''' </summary>
    Public Sub Alter(ByVal objCampanhaDescontoInfo As CampanhaDescontoInfo)
        Try
            ValidaDados(objCampanhaDescontoInfo)

            MyBase.Alter(objCampanhaDescontoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' ValidaDELETE runs here first, so a rejected number throws before any info is built. The
    ''' method then builds an info that carries only the key and hands it to the other overload.
    ''' That overload calls ValidaDELETE again with the same number, so on this path the check runs
    ''' twice before anything is deleted.
    ''' </summary>
    Public Sub Delete(ByVal Num_cd As Integer)
        Try
            ValidaDELETE (Num_cd)

            Dim objCampanhaDescontoInfo As New CampanhaDescontoInfo()

            objCampanhaDescontoInfo.Num_cd = Num_cd

            Me.Delete(objCampanhaDescontoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first and then removes the same record from the loaded rows.
    ''' If MyBase.Delete throws, the rest of the Try block is skipped and the local rows stay as
    ''' they were.
    ''' </summary>
    Public Sub Delete(ByVal objCampanhaDescontoInfo As CampanhaDescontoInfo)
        Dim MakeDAL As New CampanhaDesconto()


        Try
            ' Validation comes before the base delete, so a rejected key leaves both the stored
            ' record and the loaded rows unchanged.
            ValidaDELETE (objCampanhaDescontoInfo.Num_cd)

            MyBase.Delete(objCampanhaDescontoInfo)

            ' With no rows loaded there is no local copy to update, so only the base delete runs.
            If RowCount <> 0 Then
                ' ArmazenarPosicaoEFiltro runs before FindByPrimaryKey changes the view, and
                ' RestaurarPosicaoFiltro runs after the removal. If the search or the removal
                ' throws, the restore call is skipped.
                ArmazenarPosicaoEFiltro()

                ' The search uses a fresh info that holds only Num_cd, so no other field the
                ' caller set on the original info reaches FindByPrimaryKey.
                Dim objCampanhaDescontoInfoPK As New CampanhaDescontoInfo()

                objCampanhaDescontoInfoPK.Num_cd = objCampanhaDescontoInfo.Num_cd

                FindByPrimaryKey(objCampanhaDescontoInfoPK)

                ' EOF after the search means the record was not among the loaded rows. In that
                ' case nothing local is removed and no error is raised, because the base delete
                ' has already run.
                If Not DefaultView.EOF Then
                    DefaultView.Delete()
                    AcceptChanges()
                End If


                RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new info from whichever row DefaultView currently points at, so the caller must
    ''' position the view first, for example with FindByPrimaryKey. For a nullable column that is
    ''' null in the row, the info property keeps its default, so a default value here does not by
    ''' itself show that the column was null.
    ''' </summary>
    Public Function GetInfoData() As CampanhaDescontoInfo
        Dim objCampanhaDescontoInfo As New CampanhaDescontoInfo()

        ' The info is filled unless there is no current row, meaning BOF or EOF is true. Then
        ' every field keeps the default of a new CampanhaDescontoInfo.
        If (DefaultView.EOF = False AndAlso DefaultView.BOF = False) Then

            ' Num_cd is read back from the row, even though AddNew never writes it.
            objCampanhaDescontoInfo.Num_cd = Me.Num_cd
            objCampanhaDescontoInfo.Descr_cd = Me.Descr_cd
            objCampanhaDescontoInfo.ConfiguracaoPorEmpresa_dc = Me.ConfiguracaoPorEmpresa_dc
            ' When the row's column is null, the info property keeps its default for that column.
            ' The column names here are string literals, so renaming a column means changing them
            ' as well as CampanhaDescontoColumnNames.
            If Not IsColumnNull("DataInicio_cd") Then
                objCampanhaDescontoInfo.DataInicio_cd = Me.DataInicio_cd
            End If

            If Not IsColumnNull("DataTermino_cd") Then
                objCampanhaDescontoInfo.DataTermino_cd = Me.DataTermino_cd
            End If

            ' DataCad_cd, UsrCad_cd and AtInat_cd are read without null checks. AddNew likewise
            ' copies these three columns unconditionally.
            objCampanhaDescontoInfo.DataCad_cd = Me.DataCad_cd
            objCampanhaDescontoInfo.UsrCad_cd = Me.UsrCad_cd
            objCampanhaDescontoInfo.AtInat_cd = Me.AtInat_cd
            If Not IsColumnNull("TipoDesconto_cd") Then
                objCampanhaDescontoInfo.TipoDesconto_cd = Me.TipoDesconto_cd
            End If

            If Not IsColumnNull("QtdeParcelasSemAtraso_cd") Then
                objCampanhaDescontoInfo.QtdeParcelasSemAtraso_cd = Me.QtdeParcelasSemAtraso_cd
            End If

            If Not IsColumnNull("Anexos_cd") Then
                objCampanhaDescontoInfo.Anexos_cd = Me.Anexos_cd
            End If

            If Not IsColumnNull("DataInicioVenda_cd") Then
                objCampanhaDescontoInfo.DataInicioVenda_cd = Me.DataInicioVenda_cd
            End If

            If Not IsColumnNull("DataTerminoVenda_cd") Then
                objCampanhaDescontoInfo.DataTerminoVenda_cd = Me.DataTerminoVenda_cd
            End If

            If Not IsColumnNull("QtdeParcelasRec_cd") Then
                objCampanhaDescontoInfo.QtdeParcelasRec_cd = Me.QtdeParcelasRec_cd
            End If

            ' ValMinimoRecebimento_cd is read unconditionally, the same way AddNew copies it.
            objCampanhaDescontoInfo.ValMinimoRecebimento_cd = Me.ValMinimoRecebimento_cd
            If Not IsColumnNull("InadimplenciaInicial_cd") Then
                objCampanhaDescontoInfo.InadimplenciaInicial_cd = Me.InadimplenciaInicial_cd
            End If

            If Not IsColumnNull("InadimplenciaFinal_cd") Then
                objCampanhaDescontoInfo.InadimplenciaFinal_cd = Me.InadimplenciaFinal_cd
            End If

            ' From TipoFaixa_cd to DescontarQualParcela_cd, every column is read unconditionally,
            ' just as AddNew copies them.
            objCampanhaDescontoInfo.TipoFaixa_cd = Me.TipoFaixa_cd
            objCampanhaDescontoInfo.PontuaSemAntecipacao_cd = Me.PontuaSemAntecipacao_cd
            objCampanhaDescontoInfo.PontuaAtrasadas_cd = Me.PontuaAtrasadas_cd
            objCampanhaDescontoInfo.PorcentagemDesconto_cd = Me.PorcentagemDesconto_cd
            objCampanhaDescontoInfo.DescontarQualParcela_cd = Me.DescontarQualParcela_cd
            If Not IsColumnNull("VencimentoParcelaInicio_cd") Then
                objCampanhaDescontoInfo.VencimentoParcelaInicio_cd = Me.VencimentoParcelaInicio_cd
            End If

            If Not IsColumnNull("VencimentoParcelaFim_cd") Then
                objCampanhaDescontoInfo.VencimentoParcelaFim_cd = Me.VencimentoParcelaFim_cd
            End If

            ' The remaining columns, through PendAprov_cd, are all non-nullable on both the read
            ' path and the write path.
            objCampanhaDescontoInfo.DiasDeAdimplenciaInicio_cd = Me.DiasDeAdimplenciaInicio_cd
            objCampanhaDescontoInfo.DiasDeAdimplenciaFim_cd = Me.DiasDeAdimplenciaFim_cd
            objCampanhaDescontoInfo.AdimplenciaSoEmParcDaCampanha_cd = Me.AdimplenciaSoEmParcDaCampanha_cd
            objCampanhaDescontoInfo.QtdParcInadimplenteInicio_cd = Me.QtdParcInadimplenteInicio_cd
            objCampanhaDescontoInfo.QtdParcInadimplenteFim_cd = Me.QtdParcInadimplenteFim_cd
            objCampanhaDescontoInfo.InadimplenciaSoEmParcDaCampanha_cd = Me.InadimplenciaSoEmParcDaCampanha_cd
            objCampanhaDescontoInfo.PendAprov_cd = Me.PendAprov_cd

		End If

        Return objCampanhaDescontoInfo
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Holds one shared read-only property per column, each giving an ADODB parameter named after
    ''' its column with an @ prefix. ComVisible(False) keeps this nested class from being exposed to
    ''' COM.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters

		''' <summary>
		''' Each Get calls CriaADODBAParameter again, so every read returns the result of a fresh
		''' call rather than a stored parameter. For fixed-size SqlDbType types the size argument is
		''' 0.
		''' </summary>
		Public Shared ReadOnly Property Num_cd() As UAUADODB.Parameter
		Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_cd", SqlDbType.Int, 0)
			End Get
		End Property
        Public Shared ReadOnly Property Descr_cd() As UAUADODB.Parameter
            Get
                ' This 100 and the 8 on UsrCad_cd are the only nonzero sizes among the parameters
                ' typed by SqlDbType.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descr_cd", SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property ConfiguracaoPorEmpresa_dc() As UAUADODB.Parameter
            Get
                ' The _dc suffix on this name, unlike the _cd on the rest, is repeated in the
                ' property name, the parameter name, the column-name string, AddNew and
                ' GetInfoData, so a rename has to touch all of them.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ConfiguracaoPorEmpresa_dc", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataInicio_cd() As UAUADODB.Parameter
            Get
                ' The DateTime parameters here and below correspond to the columns that AddNew and
                ' GetInfoData treat as nullable, except DataCad_cd, which is always copied.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataInicio_cd", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataTermino_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataTermino_cd", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_cd", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_cd", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property AtInat_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AtInat_cd", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoDesconto_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoDesconto_cd", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property QtdeParcelasSemAtraso_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeParcelasSemAtraso_cd", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Anexos_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_cd", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataInicioVenda_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataInicioVenda_cd", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataTerminoVenda_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataTerminoVenda_cd", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property QtdeParcelasRec_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeParcelasRec_cd", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValMinimoRecebimento_cd() As UAUADODB.Parameter
            Get
                ' This is one of only two parameters built from UAUADODB.DataTypeEnum.adDouble
                ' instead of a SqlDbType, and it uses the four-argument form of
                ' CriaADODBAParameter.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValMinimoRecebimento_cd", UAUADODB.DataTypeEnum.adDouble, 18, 2)
            End Get
        End Property
        Public Shared ReadOnly Property InadimplenciaInicial_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@InadimplenciaInicial_cd", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property InadimplenciaFinal_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@InadimplenciaFinal_cd", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoFaixa_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoFaixa_cd", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PontuaSemAntecipacao_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PontuaSemAntecipacao_cd", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PontuaAtrasadas_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PontuaAtrasadas_cd", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PorcentagemDesconto_cd() As UAUADODB.Parameter
            Get
                ' Built the same way as ValMinimoRecebimento_cd, but with 6 as the last argument
                ' where that one uses 2.
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PorcentagemDesconto_cd", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property DescontarQualParcela_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DescontarQualParcela_cd", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property VencimentoParcelaInicio_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VencimentoParcelaInicio_cd", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property VencimentoParcelaFim_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@VencimentoParcelaFim_cd", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DiasDeAdimplenciaInicio_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DiasDeAdimplenciaInicio_cd", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DiasDeAdimplenciaFim_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DiasDeAdimplenciaFim_cd", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AdimplenciaSoEmParcDaCampanha_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AdimplenciaSoEmParcDaCampanha_cd", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property QtdParcInadimplenteInicio_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdParcInadimplenteInicio_cd", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property QtdParcInadimplenteFim_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdParcInadimplenteFim_cd", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property InadimplenciaSoEmParcDaCampanha_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@InadimplenciaSoEmParcDaCampanha_cd", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PendAprov_cd() As UAUADODB.Parameter
            Get
                Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PendAprov_cd", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region

		<Microsoft.VisualBasic.ComClass()> Partial Public Class CampanhaDescontoColumnNames

        ''' <summary>
        ''' Each property returns a string equal to its own name. AddNew reaches these strings
        ''' through ColumnNames() for its null checks, while GetInfoData uses the same strings as
        ''' literals, so the two must stay identical.
        ''' </summary>
        Public ReadOnly Property Num_cd() As String
            Get
                Return "Num_cd"
            End Get
        End Property
        Public ReadOnly Property Descr_cd() As String
            Get
                Return "Descr_cd"
            End Get
        End Property
        Public ReadOnly Property ConfiguracaoPorEmpresa_dc() As String
            Get
                ' The _dc suffix is kept here, matching the parameter and the info property of the
                ' same name.
                Return "ConfiguracaoPorEmpresa_dc"
            End Get
        End Property
        Public ReadOnly Property DataInicio_cd() As String
            Get
                Return "DataInicio_cd"
            End Get
        End Property
        Public ReadOnly Property DataTermino_cd() As String
            Get
                Return "DataTermino_cd"
            End Get
        End Property
        Public ReadOnly Property DataCad_cd() As String
            Get
                Return "DataCad_cd"
            End Get
        End Property
        Public ReadOnly Property UsrCad_cd() As String
            Get
                Return "UsrCad_cd"
            End Get
        End Property
        Public ReadOnly Property AtInat_cd() As String
            Get
                Return "AtInat_cd"
            End Get
        End Property
        Public ReadOnly Property TipoDesconto_cd() As String
            Get
                Return "TipoDesconto_cd"
            End Get
        End Property
        Public ReadOnly Property QtdeParcelasSemAtraso_cd() As String
            Get
                Return "QtdeParcelasSemAtraso_cd"
            End Get
        End Property
        Public ReadOnly Property Anexos_cd() As String
            Get
                Return "Anexos_cd"
            End Get
        End Property
        Public ReadOnly Property DataInicioVenda_cd() As String
            Get
                Return "DataInicioVenda_cd"
            End Get
        End Property
        Public ReadOnly Property DataTerminoVenda_cd() As String
            Get
                Return "DataTerminoVenda_cd"
            End Get
        End Property
        Public ReadOnly Property QtdeParcelasRec_cd() As String
            Get
                Return "QtdeParcelasRec_cd"
            End Get
        End Property
        Public ReadOnly Property ValMinimoRecebimento_cd() As String
            Get
                Return "ValMinimoRecebimento_cd"
            End Get
        End Property
        Public ReadOnly Property InadimplenciaInicial_cd() As String
            Get
                Return "InadimplenciaInicial_cd"
            End Get
        End Property
        Public ReadOnly Property InadimplenciaFinal_cd() As String
            Get
                Return "InadimplenciaFinal_cd"
            End Get
        End Property
        Public ReadOnly Property TipoFaixa_cd() As String
            Get
                Return "TipoFaixa_cd"
            End Get
        End Property
        Public ReadOnly Property PontuaSemAntecipacao_cd() As String
            Get
                Return "PontuaSemAntecipacao_cd"
            End Get
        End Property
        Public ReadOnly Property PontuaAtrasadas_cd() As String
            Get
                Return "PontuaAtrasadas_cd"
            End Get
        End Property
        Public ReadOnly Property PorcentagemDesconto_cd() As String
            Get
                Return "PorcentagemDesconto_cd"
            End Get
        End Property
        Public ReadOnly Property DescontarQualParcela_cd() As String
            Get
                Return "DescontarQualParcela_cd"
            End Get
        End Property
        Public ReadOnly Property VencimentoParcelaInicio_cd() As String
            Get
                Return "VencimentoParcelaInicio_cd"
            End Get
        End Property
        Public ReadOnly Property VencimentoParcelaFim_cd() As String
            Get
                Return "VencimentoParcelaFim_cd"
            End Get
        End Property
        Public ReadOnly Property DiasDeAdimplenciaInicio_cd() As String
            Get
                Return "DiasDeAdimplenciaInicio_cd"
            End Get
        End Property
        Public ReadOnly Property DiasDeAdimplenciaFim_cd() As String
            Get
                Return "DiasDeAdimplenciaFim_cd"
            End Get
        End Property
        Public ReadOnly Property AdimplenciaSoEmParcDaCampanha_cd() As String
            Get
                Return "AdimplenciaSoEmParcDaCampanha_cd"
            End Get
        End Property
        Public ReadOnly Property QtdParcInadimplenteInicio_cd() As String
            Get
                Return "QtdParcInadimplenteInicio_cd"
            End Get
        End Property
        Public ReadOnly Property QtdParcInadimplenteFim_cd() As String
            Get
                Return "QtdParcInadimplenteFim_cd"
            End Get
        End Property
        Public ReadOnly Property InadimplenciaSoEmParcDaCampanha_cd() As String
            Get
                Return "InadimplenciaSoEmParcDaCampanha_cd"
            End Get
        End Property
        Public ReadOnly Property PendAprov_cd() As String
            Get
                ' A new column needs a property here, an entry in Parameters, and lines in both
                ' AddNew and GetInfoData. If it is nullable, it also needs a null branch in each
                ' of those two methods.
                Return "PendAprov_cd"
            End Get
        End Property
    End Class

End Class
