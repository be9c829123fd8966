' Moves employee history records between HistFuncionarioInfo objects and the rows this entity
' holds, and forwards inserts, changes and deletes to the SqlClientEntity base. AddNew and
' GetInfoData copy every column one way or the other through the entity's current row, so their
' field lists must stay in step with each other and with the Info type. Every write path runs
' ValidaDados first and every delete path runs ValidaDELETE first, before the base class is
' called. Delete also drops the matching row from the loaded view while keeping the caller's
' position and filter, and the nested Parameters class builds one typed ADODB parameter per
' column.
Partial Public MustInherit Class _HistFuncionario
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " Constructors "

#End Region 'Constructors

#Region " Insert, Update, Delete Methods "

    ''' <summary>
    ''' Upserts into the loaded rows. When rows are loaded it searches by the info's key and, if the
    ''' search does not end at EOF, writes over the row it found; otherwise it appends a row through
    ''' the base AddNew. For example, with rows loaded and an info keyed NumCapRH 7, Num 3 that is
    ''' already present, that row is overwritten and RowCount stays the same; with key 7, 4 absent,
    ''' a new row is added and every field below lands on it.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objHistFuncionarioInfo As HistFuncionarioInfo)
        Try
            ' Validation runs before any row is searched or added, so an input that ValidaDados
            ' rejects leaves the loaded rows and the current position untouched.
            ValidaDados(objHistFuncionarioInfo)

            ' With no rows loaded the key search is skipped, as there is nothing it could match,
            ' and a new row is added straight away.
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objHistFuncionarioInfo)

                ' EOF after the search is the only test for "not found"; any other outcome means
                ' the fields below are written onto the row the search settled on.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The two key fields are copied without a null test; on the found-row path they
            ' receive the same values the search was given, and on a new row they are what a later
            ' FindByPrimaryKey call will match on.
            NumCapRH_HistFunc = objHistFuncionarioInfo.NumCapRH_HistFunc

            Num_HistFunc = objHistFuncionarioInfo.Num_HistFunc

            ' Every nullable column follows this pattern: a null in the info becomes SetColumnNull
            ' on the row, anything else is assigned. The explicit null matters on the found-row
            ' path, because skipping the assignment would leave the old row's value in place, so a
            ' Data_HistFunc set earlier would survive an update that meant to clear it.
            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.Data_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.Data_HistFunc)
            Else
                Data_HistFunc = objHistFuncionarioInfo.Data_HistFunc
            End If

            ' Null tests here use the info's ColumnNames entries, while GetInfoData passes literal
            ' strings; both must name the same column for a field to travel both ways.
            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.Empresa_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.Empresa_HistFunc)
            Else
                Empresa_HistFunc = objHistFuncionarioInfo.Empresa_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.Obra_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.Obra_HistFunc)
            Else
                Obra_HistFunc = objHistFuncionarioInfo.Obra_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.DataAdmissao_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.DataAdmissao_HistFunc)
            Else
                DataAdmissao_HistFunc = objHistFuncionarioInfo.DataAdmissao_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.DataDemissao_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.DataDemissao_HistFunc)
            Else
                DataDemissao_HistFunc = objHistFuncionarioInfo.DataDemissao_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.PisPasep_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.PisPasep_HistFunc)
            Else
                PisPasep_HistFunc = objHistFuncionarioInfo.PisPasep_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.CPF_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.CPF_HistFunc)
            Else
                CPF_HistFunc = objHistFuncionarioInfo.CPF_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.Nome_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.Nome_HistFunc)
            Else
                Nome_HistFunc = objHistFuncionarioInfo.Nome_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.Matricula_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.Matricula_HistFunc)
            Else
                Matricula_HistFunc = objHistFuncionarioInfo.Matricula_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.Cargo_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.Cargo_HistFunc)
            Else
                Cargo_HistFunc = objHistFuncionarioInfo.Cargo_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.DataCargo_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.DataCargo_HistFunc)
            Else
                DataCargo_HistFunc = objHistFuncionarioInfo.DataCargo_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.Funcao_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.Funcao_HistFunc)
            Else
                Funcao_HistFunc = objHistFuncionarioInfo.Funcao_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.DataNascimento_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.DataNascimento_HistFunc)
            Else
                DataNascimento_HistFunc = objHistFuncionarioInfo.DataNascimento_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.Situacao_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.Situacao_HistFunc)
            Else
                Situacao_HistFunc = objHistFuncionarioInfo.Situacao_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.DataSituacao_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.DataSituacao_HistFunc)
            Else
                DataSituacao_HistFunc = objHistFuncionarioInfo.DataSituacao_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.Departamento_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.Departamento_HistFunc)
            Else
                Departamento_HistFunc = objHistFuncionarioInfo.Departamento_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.MotivoDemissao_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.MotivoDemissao_HistFunc)
            Else
                MotivoDemissao_HistFunc = objHistFuncionarioInfo.MotivoDemissao_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.TipoVinculo_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.TipoVinculo_HistFunc)
            Else
                TipoVinculo_HistFunc = objHistFuncionarioInfo.TipoVinculo_HistFunc
            End If

            ' Salario is handled like every other optional column: a Salario that is null in the
            ' info clears the stored value on a found row, so an info that leaves columns null
            ' wipes those columns on the row it overwrites.
            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.Salario_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.Salario_HistFunc)
            Else
                Salario_HistFunc = objHistFuncionarioInfo.Salario_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.DataSalario_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.DataSalario_HistFunc)
            Else
                DataSalario_HistFunc = objHistFuncionarioInfo.DataSalario_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.Sexo_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.Sexo_HistFunc)
            Else
                Sexo_HistFunc = objHistFuncionarioInfo.Sexo_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.NomeMae_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.NomeMae_HistFunc)
            Else
                NomeMae_HistFunc = objHistFuncionarioInfo.NomeMae_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.RegistroDoc_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.RegistroDoc_HistFunc)
            Else
                RegistroDoc_HistFunc = objHistFuncionarioInfo.RegistroDoc_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.OrgaoEmissorDoc_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.OrgaoEmissorDoc_HistFunc)
            Else
                OrgaoEmissorDoc_HistFunc = objHistFuncionarioInfo.OrgaoEmissorDoc_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.NacaoDoc_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.NacaoDoc_HistFunc)
            Else
                NacaoDoc_HistFunc = objHistFuncionarioInfo.NacaoDoc_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.UFDoc_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.UFDoc_HistFunc)
            Else
                UFDoc_HistFunc = objHistFuncionarioInfo.UFDoc_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.DataDoc_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.DataDoc_HistFunc)
            Else
                DataDoc_HistFunc = objHistFuncionarioInfo.DataDoc_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.Email_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.Email_HistFunc)
            Else
                Email_HistFunc = objHistFuncionarioInfo.Email_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.NumBanco_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.NumBanco_HistFunc)
            Else
                NumBanco_HistFunc = objHistFuncionarioInfo.NumBanco_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.Agencia_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.Agencia_HistFunc)
            Else
                Agencia_HistFunc = objHistFuncionarioInfo.Agencia_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.Conta_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.Conta_HistFunc)
            Else
                Conta_HistFunc = objHistFuncionarioInfo.Conta_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.DigitoConta_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.DigitoConta_HistFunc)
            Else
                DigitoConta_HistFunc = objHistFuncionarioInfo.DigitoConta_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.Endereco_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.Endereco_HistFunc)
            Else
                Endereco_HistFunc = objHistFuncionarioInfo.Endereco_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.NumEnd_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.NumEnd_HistFunc)
            Else
                NumEnd_HistFunc = objHistFuncionarioInfo.NumEnd_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.ComplementoEnd_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.ComplementoEnd_HistFunc)
            Else
                ComplementoEnd_HistFunc = objHistFuncionarioInfo.ComplementoEnd_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.SetorEnd_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.SetorEnd_HistFunc)
            Else
                SetorEnd_HistFunc = objHistFuncionarioInfo.SetorEnd_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.CidadeEnd_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.CidadeEnd_HistFunc)
            Else
                CidadeEnd_HistFunc = objHistFuncionarioInfo.CidadeEnd_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.NacaoEnd_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.NacaoEnd_HistFunc)
            Else
                NacaoEnd_HistFunc = objHistFuncionarioInfo.NacaoEnd_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.UFEnd_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.UFEnd_HistFunc)
            Else
                UFEnd_HistFunc = objHistFuncionarioInfo.UFEnd_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.CepEnd_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.CepEnd_HistFunc)
            Else
                CepEnd_HistFunc = objHistFuncionarioInfo.CepEnd_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.FoneResidencial_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.FoneResidencial_HistFunc)
            Else
                FoneResidencial_HistFunc = objHistFuncionarioInfo.FoneResidencial_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.FoneCelular_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.FoneCelular_HistFunc)
            Else
                FoneCelular_HistFunc = objHistFuncionarioInfo.FoneCelular_HistFunc
            End If

            If objHistFuncionarioInfo.IsColumnNull(objHistFuncionarioInfo.ColumnNames.EstadoCivil_HistFunc) Then
                SetColumnNull(objHistFuncionarioInfo.ColumnNames.EstadoCivil_HistFunc)
            Else
                EstadoCivil_HistFunc = objHistFuncionarioInfo.EstadoCivil_HistFunc
            End If

            ' The audit pair DataAlt and UsrAlt, like the key, is assigned with no null test, so
            ' whatever the info holds for them is written even when other columns are nulled.
            DataAlt_HistFunc = objHistFuncionarioInfo.DataAlt_HistFunc

            UsrAlt_HistFunc = objHistFuncionarioInfo.UsrAlt_HistFunc
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates and then hands the info, cast to the DAL's Info type to match the base method's
    ''' parameter, to the base Insert. Nothing in this method touches the loaded rows or the current
    ''' position, unlike AddNew.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objHistFuncionarioInfo As HistFuncionarioInfo)
        Try
            ValidaDados(objHistFuncionarioInfo)

            MyBase.Insert(DirectCast(objHistFuncionarioInfo, Talledex.UAU.DAL.Info))
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as Insert, ending in the base Alter; since ValidaDados runs first, an info it
    ''' rejects never reaches the base call.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objHistFuncionarioInfo As HistFuncionarioInfo)
        Try
            ValidaDados(objHistFuncionarioInfo)

            MyBase.Alter(DirectCast(objHistFuncionarioInfo, Talledex.UAU.DAL.Info))
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by key alone: only the two key fields are filled in the info passed on, so every
    ''' other column in it is left as a fresh HistFuncionarioInfo has it. ValidaDELETE runs here and
    ''' runs again inside the info overload with the same two values.
    ''' </summary>
    Public Overloads Sub Delete(ByVal NumCapRH_HistFunc As Integer, ByVal Num_HistFunc As Integer)
        Try
            ValidaDELETE(NumCapRH_HistFunc, Num_HistFunc)
            Dim objHistFuncionarioInfo As New HistFuncionarioInfo
            objHistFuncionarioInfo.Num_HistFunc = Num_HistFunc
            objHistFuncionarioInfo.NumCapRH_HistFunc = NumCapRH_HistFunc
            Me.Delete(objHistFuncionarioInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes the record through the base Delete and then, if rows are loaded, removes the
    ''' matching row from the view too, so the loaded rows agree with what was deleted.
    ''' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro are paired around the key search, since
    ''' the search can move the current position; without the pair the caller could be left on a
    ''' different row or filter after the delete.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objHistFuncionarioInfo As HistFuncionarioInfo)
        Dim objHistFuncionario As New HistFuncionario
        Try
            ' Only the key fields of the info reach ValidaDELETE, whatever else the caller filled
            ' in.
            ValidaDELETE(objHistFuncionarioInfo.NumCapRH_HistFunc, objHistFuncionarioInfo.Num_HistFunc)
            MyBase.Delete(DirectCast(objHistFuncionarioInfo, Talledex.UAU.DAL.Info))
            ' With no rows loaded there is no local copy to remove, so only the base delete
            ' happens.
            If Me.RowCount <> 0 Then
                ArmazenarPosicaoEFiltro()
                ' A separate key-only info is built for the search so the lookup depends on the
                ' two key fields alone, not on the other columns the caller passed.
                Dim objKey As New HistFuncionarioInfo
                objKey.Num_HistFunc = objHistFuncionarioInfo.Num_HistFunc
                objKey.NumCapRH_HistFunc = objHistFuncionarioInfo.NumCapRH_HistFunc
                MyBase.FindByPrimaryKey(objKey)
                ' EOF after the search means no loaded row has this key; in that case the view is
                ' left as it was and only the position and filter are restored.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    ' AcceptChanges right after the view delete marks the removal as accepted in
                    ' the loaded rows.
                    AcceptChanges()
                End If
                ' Restore is reached only when nothing above threw; an exception from the search
                ' or the view delete skips it and leaves the saved position and filter unrestored.
                RestaurarPosicaoFiltro()
            End If
        Catch ex As System.Exception
            ' Rethrown unchanged; if the base Delete succeeded before a later step failed, the
            ' record is gone from the base while the loaded row may still be present.
            Throw
        End Try
    End Sub

#End Region 'Insert, Update, Delete Methods

#Region " GetInfo Methods "

    ''' <summary>
    ''' Builds a new info object from the current row. It never returns Nothing. When the view
    ''' is at BOF or EOF, the object comes back with no fields set.
    ''' </summary>
    Public Function GetInfoData() As HistFuncionarioInfo
        ' A new info object is made on every call, so two calls return separate objects even for
        ' the same row.
        Dim objHistFuncionarioInfo As New HistFuncionarioInfo

        ' The fields are skipped when EOF or BOF is true. Only if both flags are False are the
        ' current row's fields read.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' The key fields are read without a null test, as in AddNew, so they are expected to
            ' be present on every row read here.
            objHistFuncionarioInfo.NumCapRH_HistFunc = NumCapRH_HistFunc

            objHistFuncionarioInfo.Num_HistFunc = Num_HistFunc

            ' Null columns are looked up by literal name, so each string must match the column
            ' name exactly; a mistyped name is not caught by the compiler. A null column leaves
            ' the matching info field at whatever a new HistFuncionarioInfo starts with.
            If Not IsColumnNull("Data_HistFunc") Then
                objHistFuncionarioInfo.Data_HistFunc = Data_HistFunc
            End If

            If Not IsColumnNull("Empresa_HistFunc") Then
                objHistFuncionarioInfo.Empresa_HistFunc = Empresa_HistFunc
            End If

            If Not IsColumnNull("Obra_HistFunc") Then
                objHistFuncionarioInfo.Obra_HistFunc = Obra_HistFunc
            End If

            If Not IsColumnNull("DataAdmissao_HistFunc") Then
                objHistFuncionarioInfo.DataAdmissao_HistFunc = DataAdmissao_HistFunc
            End If

            If Not IsColumnNull("DataDemissao_HistFunc") Then
                objHistFuncionarioInfo.DataDemissao_HistFunc = DataDemissao_HistFunc
            End If

            If Not IsColumnNull("PisPasep_HistFunc") Then
                objHistFuncionarioInfo.PisPasep_HistFunc = PisPasep_HistFunc
            End If

            If Not IsColumnNull("CPF_HistFunc") Then
                objHistFuncionarioInfo.CPF_HistFunc = CPF_HistFunc
            End If

            If Not IsColumnNull("Nome_HistFunc") Then
                objHistFuncionarioInfo.Nome_HistFunc = Nome_HistFunc
            End If

            If Not IsColumnNull("Matricula_HistFunc") Then
                objHistFuncionarioInfo.Matricula_HistFunc = Matricula_HistFunc
            End If

            If Not IsColumnNull("Cargo_HistFunc") Then
                objHistFuncionarioInfo.Cargo_HistFunc = Cargo_HistFunc
            End If

            If Not IsColumnNull("DataCargo_HistFunc") Then
                objHistFuncionarioInfo.DataCargo_HistFunc = DataCargo_HistFunc
            End If

            If Not IsColumnNull("Funcao_HistFunc") Then
                objHistFuncionarioInfo.Funcao_HistFunc = Funcao_HistFunc
            End If

            If Not IsColumnNull("DataNascimento_HistFunc") Then
                objHistFuncionarioInfo.DataNascimento_HistFunc = DataNascimento_HistFunc
            End If

            If Not IsColumnNull("Situacao_HistFunc") Then
                objHistFuncionarioInfo.Situacao_HistFunc = Situacao_HistFunc
            End If

            If Not IsColumnNull("DataSituacao_HistFunc") Then
                objHistFuncionarioInfo.DataSituacao_HistFunc = DataSituacao_HistFunc
            End If

            If Not IsColumnNull("Departamento_HistFunc") Then
                objHistFuncionarioInfo.Departamento_HistFunc = Departamento_HistFunc
            End If

            If Not IsColumnNull("MotivoDemissao_HistFunc") Then
                objHistFuncionarioInfo.MotivoDemissao_HistFunc = MotivoDemissao_HistFunc
            End If

            If Not IsColumnNull("TipoVinculo_HistFunc") Then
                objHistFuncionarioInfo.TipoVinculo_HistFunc = TipoVinculo_HistFunc
            End If

            ' Salario is read only when not null, so a null salary and a field never set look the
            ' same in the returned object.
            If Not IsColumnNull("Salario_HistFunc") Then
                objHistFuncionarioInfo.Salario_HistFunc = Salario_HistFunc
            End If

            If Not IsColumnNull("DataSalario_HistFunc") Then
                objHistFuncionarioInfo.DataSalario_HistFunc = DataSalario_HistFunc
            End If

            If Not IsColumnNull("Sexo_HistFunc") Then
                objHistFuncionarioInfo.Sexo_HistFunc = Sexo_HistFunc
            End If

            If Not IsColumnNull("NomeMae_HistFunc") Then
                objHistFuncionarioInfo.NomeMae_HistFunc = NomeMae_HistFunc
            End If

            If Not IsColumnNull("RegistroDoc_HistFunc") Then
                objHistFuncionarioInfo.RegistroDoc_HistFunc = RegistroDoc_HistFunc
            End If

            If Not IsColumnNull("OrgaoEmissorDoc_HistFunc") Then
                objHistFuncionarioInfo.OrgaoEmissorDoc_HistFunc = OrgaoEmissorDoc_HistFunc
            End If

            If Not IsColumnNull("NacaoDoc_HistFunc") Then
                objHistFuncionarioInfo.NacaoDoc_HistFunc = NacaoDoc_HistFunc
            End If

            If Not IsColumnNull("UFDoc_HistFunc") Then
                objHistFuncionarioInfo.UFDoc_HistFunc = UFDoc_HistFunc
            End If

            If Not IsColumnNull("DataDoc_HistFunc") Then
                objHistFuncionarioInfo.DataDoc_HistFunc = DataDoc_HistFunc
            End If

            If Not IsColumnNull("Email_HistFunc") Then
                objHistFuncionarioInfo.Email_HistFunc = Email_HistFunc
            End If

            If Not IsColumnNull("NumBanco_HistFunc") Then
                objHistFuncionarioInfo.NumBanco_HistFunc = NumBanco_HistFunc
            End If

            If Not IsColumnNull("Agencia_HistFunc") Then
                objHistFuncionarioInfo.Agencia_HistFunc = Agencia_HistFunc
            End If

            If Not IsColumnNull("Conta_HistFunc") Then
                objHistFuncionarioInfo.Conta_HistFunc = Conta_HistFunc
            End If

            If Not IsColumnNull("DigitoConta_HistFunc") Then
                objHistFuncionarioInfo.DigitoConta_HistFunc = DigitoConta_HistFunc
            End If

            If Not IsColumnNull("Endereco_HistFunc") Then
                objHistFuncionarioInfo.Endereco_HistFunc = Endereco_HistFunc
            End If

            If Not IsColumnNull("NumEnd_HistFunc") Then
                objHistFuncionarioInfo.NumEnd_HistFunc = NumEnd_HistFunc
            End If

            If Not IsColumnNull("ComplementoEnd_HistFunc") Then
                objHistFuncionarioInfo.ComplementoEnd_HistFunc = ComplementoEnd_HistFunc
            End If

            If Not IsColumnNull("SetorEnd_HistFunc") Then
                objHistFuncionarioInfo.SetorEnd_HistFunc = SetorEnd_HistFunc
            End If

            If Not IsColumnNull("CidadeEnd_HistFunc") Then
                objHistFuncionarioInfo.CidadeEnd_HistFunc = CidadeEnd_HistFunc
            End If

            If Not IsColumnNull("NacaoEnd_HistFunc") Then
                objHistFuncionarioInfo.NacaoEnd_HistFunc = NacaoEnd_HistFunc
            End If

            If Not IsColumnNull("UFEnd_HistFunc") Then
                objHistFuncionarioInfo.UFEnd_HistFunc = UFEnd_HistFunc
            End If

            If Not IsColumnNull("CepEnd_HistFunc") Then
                objHistFuncionarioInfo.CepEnd_HistFunc = CepEnd_HistFunc
            End If

            If Not IsColumnNull("FoneResidencial_HistFunc") Then
                objHistFuncionarioInfo.FoneResidencial_HistFunc = FoneResidencial_HistFunc
            End If

            If Not IsColumnNull("FoneCelular_HistFunc") Then
                objHistFuncionarioInfo.FoneCelular_HistFunc = FoneCelular_HistFunc
            End If

            If Not IsColumnNull("EstadoCivil_HistFunc") Then
                objHistFuncionarioInfo.EstadoCivil_HistFunc = EstadoCivil_HistFunc
            End If

            ' The audit pair is read unconditionally, matching AddNew, which also writes it
            ' without a null test.
            objHistFuncionarioInfo.DataAlt_HistFunc = DataAlt_HistFunc

            objHistFuncionarioInfo.UsrAlt_HistFunc = UsrAlt_HistFunc

        End If
        ' The same object type comes back on both branches. Callers cannot tell a missing row
        ' from a row of defaults by the return value alone.
        Return objHistFuncionarioInfo
    End Function

#End Region 'GetInfo Methods

#Region " Classes auxiliares "

    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class Parameters

        ''' <summary>
        ''' Each property calls CriaADODBAParameter on every read and caches nothing here, passing
        ''' the SQL parameter name with its @ prefix, the SqlDbType and a size. Size 0 is passed for
        ''' the fixed-width types Int, SmallInt and DateTime; only the VarChar columns give a
        ''' length.
        ''' </summary>
        Public Shared ReadOnly Property NumCapRH_HistFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCapRH_HistFunc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_HistFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_HistFunc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Data_HistFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Data_HistFunc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_HistFunc() As UAUADODB.Parameter
            Get
                ' Empresa uses SmallInt, not Int like the key columns, so its value must fit
                ' SmallInt's range of -32768 to 32767.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_HistFunc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_HistFunc() As UAUADODB.Parameter
            Get
                ' Obra is VarChar of length 5, so the parameter is sized for at most five
                ' characters: a five-character code fits, while a six-character one exceeds the
                ' declared size.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_HistFunc", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property DataAdmissao_HistFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAdmissao_HistFunc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataDemissao_HistFunc() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataDemissao_HistFunc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PisPasep_HistFunc() As UAUADODB.Parameter
            Get
                ' PisPasep is VarChar of length 11, sized for a value of at most eleven
                ' characters.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PisPasep_HistFunc", SqlDbType.VarChar, 11)
            End Get
        End Property

    End Class

#End Region 'Classes auxiliares

End Class '_HistFuncionario
