''' <summary>
''' Classe de acesso a dados da tabela [Empresas] que pode ser usada para consultar e modificar registros
''' </summary>
Partial Public MustInherit Class _Empresas
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region " PAM 130704 "
#Region "203738 - 08/03/2016"

#Region "Add New não persiste a base"

    ''' <summary>
    ''' Validates the info, then positions this object on a row to fill: an already loaded row with
    ''' the same key, or a new row appended with MyBase.AddNew. It then copies every column from the
    ''' info into that row. Unlike Insert and Alter below, it never calls MyBase.Insert or
    ''' MyBase.Alter.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEmpresasInfo As EmpresasInfo)
        Try

            ' Validation runs before any search or row creation. If ValidaDados throws, the rows
            ' held by this object and the current position are left as they were.
            ValidaDados(objEmpresasInfo)

            ' With rows loaded, the key search decides whether a new row is needed. Example: rows
            ' with Codigo_emp 1 and 2 are loaded. AddNew with 2 finds row 2, so the view is not at
            ' EOF and row 2 is overwritten in place. AddNew with 3 reaches EOF and a new row is
            ' appended. Calling AddNew twice with one key therefore yields one row, not two.
            If Me.RowCount <> 0 Then
                ' Only the primary key fields of the info matter here. The EOF test that follows
                ' is taken as "no match", and any other position is treated as the matching row.
                Me.FindByPrimaryKey(objEmpresasInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' An empty set cannot hold a match, so the search is skipped and a row is always
                ' appended.
                MyBase.AddNew()
            End If

            ' The assignments below go to whichever row is current after the branch above: the
            ' matched row or the new one.
            With objEmpresasInfo
                ' The key is copied with no null check. On a matched row it writes back the value
                ' it already has.
                Codigo_emp = .Codigo_emp
                ' Nullable columns follow this pattern. A null in the info becomes SetColumnNull
                ' on the row instead of copying the info property. Copying the property would
                ' store whatever default the info holds in place of a real null. The null test
                ' uses the info's own ColumnNames, while GetInfoData uses string literals.
                If (.IsColumnNull(.ColumnNames.Desc_emp)) Then
                    Me.SetColumnNull(.ColumnNames.Desc_emp)
                Else
                    Desc_emp = .Desc_emp
                End If
                ' CGC_emp and IE_emp, like CEP_emp, RedIcms_emp, IpiIsenta_emp, AtInat_emp and
                ' TipoInsc_emp, are copied without a null check. A null in the info is not carried
                ' over as a null for these columns. GetInfoData reads the same columns the same
                ' unconditional way.
                CGC_emp = .CGC_emp
                IE_emp = .IE_emp
                If (.IsColumnNull(.ColumnNames.Endereco_emp)) Then
                    Me.SetColumnNull(.ColumnNames.Endereco_emp)
                Else
                    Endereco_emp = .Endereco_emp
                End If
                If (.IsColumnNull(.ColumnNames.Setor_emp)) Then
                    Me.SetColumnNull(.ColumnNames.Setor_emp)
                Else
                    Setor_emp = .Setor_emp
                End If
                If (.IsColumnNull(.ColumnNames.Cidade_emp)) Then
                    Me.SetColumnNull(.ColumnNames.Cidade_emp)
                Else
                    Cidade_emp = .Cidade_emp
                End If
                If (.IsColumnNull(.ColumnNames.UF_emp)) Then
                    Me.SetColumnNull(.ColumnNames.UF_emp)
                Else
                    UF_emp = .UF_emp
                End If
                ' Copied directly, with no null handling, like CGC_emp.
                CEP_emp = .CEP_emp
                If (.IsColumnNull(.ColumnNames.Fone_emp)) Then
                    Me.SetColumnNull(.ColumnNames.Fone_emp)
                Else
                    Fone_emp = .Fone_emp
                End If
                If (.IsColumnNull(.ColumnNames.Fax_emp)) Then
                    Me.SetColumnNull(.ColumnNames.Fax_emp)
                Else
                    Fax_emp = .Fax_emp
                End If
                ' These three numeric columns are copied unconditionally. Their parameter types
                ' are adDouble and TinyInt.
                RedIcms_emp = .RedIcms_emp
                IpiIsenta_emp = .IpiIsenta_emp
                AtInat_emp = .AtInat_emp
                If (.IsColumnNull(.ColumnNames.CodEmPresaNet_emp)) Then
                    Me.SetColumnNull(.ColumnNames.CodEmPresaNet_emp)
                Else
                    CodEmPresaNet_emp = .CodEmPresaNet_emp
                End If
                If (.IsColumnNull(.ColumnNames.Anexos_Emp)) Then
                    Me.SetColumnNull(.ColumnNames.Anexos_Emp)
                Else
                    Anexos_Emp = .Anexos_Emp
                End If
                If (.IsColumnNull(.ColumnNames.InscrMunic_emp)) Then
                    Me.SetColumnNull(.ColumnNames.InscrMunic_emp)
                Else
                    InscrMunic_emp = .InscrMunic_emp
                End If
                If (.IsColumnNull(.ColumnNames.EmpresaFolha_emp)) Then
                    Me.SetColumnNull(.ColumnNames.EmpresaFolha_emp)
                Else
                    EmpresaFolha_emp = .EmpresaFolha_emp
                End If
                If (.IsColumnNull(.ColumnNames.NumCid_emp)) Then
                    Me.SetColumnNull(.ColumnNames.NumCid_emp)
                Else
                    NumCid_emp = .NumCid_emp
                End If
                If (.IsColumnNull(.ColumnNames.Email_emp)) Then
                    Me.SetColumnNull(.ColumnNames.Email_emp)
                Else
                    Email_emp = .Email_emp
                End If
                ' TipoInsc_emp is the last column copied without a null check.
                TipoInsc_emp = .TipoInsc_emp
                If (.IsColumnNull(.ColumnNames.NumEnd_emp)) Then
                    Me.SetColumnNull(.ColumnNames.NumEnd_emp)
                Else
                    NumEnd_emp = .NumEnd_emp
                End If
                If (.IsColumnNull(.ColumnNames.OptSimples_emp)) Then
                    Me.SetColumnNull(.ColumnNames.OptSimples_emp)
                Else
                    OptSimples_emp = .OptSimples_emp
                End If
                If (.IsColumnNull(.ColumnNames.QtdeSocio_Emp)) Then
                    Me.SetColumnNull(.ColumnNames.QtdeSocio_Emp)
                Else
                    QtdeSocio_Emp = .QtdeSocio_Emp
                End If
                If (.IsColumnNull(.ColumnNames.DDDFone_Emp)) Then
                    Me.SetColumnNull(.ColumnNames.DDDFone_Emp)
                Else
                    DDDFone_Emp = .DDDFone_Emp
                End If
                If (.IsColumnNull(.ColumnNames.DDDFax_Emp)) Then
                    Me.SetColumnNull(.ColumnNames.DDDFax_Emp)
                Else
                    DDDFax_Emp = .DDDFax_Emp
                End If
                If (.IsColumnNull(.ColumnNames.IncetivadorCultural_emp)) Then
                    Me.SetColumnNull(.ColumnNames.IncetivadorCultural_emp)
                Else
                    IncetivadorCultural_emp = .IncetivadorCultural_emp
                End If
                If (.IsColumnNull(.ColumnNames.CodIdxCorrPat_Emp)) Then
                    Me.SetColumnNull(.ColumnNames.CodIdxCorrPat_Emp)
                Else
                    CodIdxCorrPat_Emp = .CodIdxCorrPat_Emp
                End If
                If (.IsColumnNull(.ColumnNames.CodIdxIndPat_Emp)) Then
                    Me.SetColumnNull(.ColumnNames.CodIdxIndPat_Emp)
                Else
                    CodIdxIndPat_Emp = .CodIdxIndPat_Emp
                End If
                ' The null check matters most for this date column. Without it, a missing date
                ' would be written as the info property's default value instead of a null.
                If (.IsColumnNull(.ColumnNames.DataSimples_emp)) Then
                    Me.SetColumnNull(.ColumnNames.DataSimples_emp)
                Else
                    DataSimples_emp = .DataSimples_emp
                End If
                If (.IsColumnNull(.ColumnNames.InsNIRE_emp)) Then
                    Me.SetColumnNull(.ColumnNames.InsNIRE_emp)
                Else
                    InsNIRE_emp = .InsNIRE_emp
                End If
                If (.IsColumnNull(.ColumnNames.InsSuframa_emp)) Then
                    Me.SetColumnNull(.ColumnNames.InsSuframa_emp)
                Else
                    InsSuframa_emp = .InsSuframa_emp
                End If
                If (.IsColumnNull(.ColumnNames.NumBrr_emp)) Then
                    Me.SetColumnNull(.ColumnNames.NumBrr_emp)
                Else
                    NumBrr_emp = .NumBrr_emp
                End If
                If (.IsColumnNull(.ColumnNames.NumLogr_emp)) Then
                    Me.SetColumnNull(.ColumnNames.NumLogr_emp)
                Else
                    NumLogr_emp = .NumLogr_emp
                End If
                If (.IsColumnNull(.ColumnNames.CodPesEmpresa_emp)) Then
                    Me.SetColumnNull(.ColumnNames.CodPesEmpresa_emp)
                Else
                    CodPesEmpresa_emp = .CodPesEmpresa_emp
                End If
                If (.IsColumnNull(.ColumnNames.CodGrupo_emp)) Then
                    Me.SetColumnNull(.ColumnNames.CodGrupo_emp)
                Else
                    CodGrupo_emp = .CodGrupo_emp
                End If
                ' Last column. The order of columns here matches the order in GetInfoData and in
                ' the Parameters and EmpresasColumnNames classes, which makes the lists easy to
                ' compare when a column is added.
                If (.IsColumnNull(.ColumnNames.NomeFantasia_emp)) Then
                    Me.SetColumnNull(.ColumnNames.NomeFantasia_emp)
                Else
                    NomeFantasia_emp = .NomeFantasia_emp
                End If
            End With
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception with its stack trace kept. The
            ' Try block adds no handling of its own.
            Throw
        End Try
    End Sub

#End Region

#Region "Insert e Alter - Persistencia"

    ''' <summary>
    ''' Validates, then hands the whole info to the base Insert. The current row of this object is
    ''' not positioned or changed here, unlike AddNew.
    ''' </summary>
    Public Sub Insert(ByVal objEmpresasInfo As EmpresasInfo)
        Try
            ' If validation throws, the base Insert is never reached.
            ValidaDados(objEmpresasInfo)
            MyBase.Insert(objEmpresasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as Insert, but delegates to the base Alter. ValidaDados is the shared gate for
    ''' AddNew, Insert and Alter.
    ''' </summary>
    Public Sub Alter(ByVal objEmpresasInfo As EmpresasInfo)
        Try
            ' The same validation as Insert. Any rule added to ValidaDados applies to all three
            ' entry points.
            ValidaDados(objEmpresasInfo)
            MyBase.Alter(objEmpresasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Delete - Não Persiste a Base"

    Public Sub Delete(ByVal Codigo_emp As Short)
        Try
            ValidaDELETE(Codigo_emp)
            ' Every column except Codigo_emp stays as a new EmpresasInfo holds it. The info
            ' overload only reads the key.
            Dim objEmpresasInfo As New EmpresasInfo
            objEmpresasInfo.Codigo_emp = Codigo_emp
            Me.Delete(objEmpresasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the matching row from the rows held by this
    ''' object, so the loaded set reflects the deletion. The caller's current position and filter
    ''' are saved before the search and put back afterwards.
    ''' </summary>
    Public Sub Delete(ByVal objEmpresasInfo As EmpresasInfo)
        Dim FuncaoHelper As New UAU.Repositorio.Empresas
        Try
            ' Runs before the base Delete. If it throws, neither the base Delete nor the local row
            ' removal happens.
            ValidaDELETE(objEmpresasInfo.Codigo_emp)

            MyBase.Delete(objEmpresasInfo)

            ' Local cleanup only applies when rows are loaded. With zero rows, there is nothing to
            ' search or remove.
            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the cursor and may change the filter. Saving first lets
                ' RestaurarPosicaoFiltro return the caller to where they were after the row is
                ' removed.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh info holding only the key is used for the search, so only Codigo_emp
                ' takes part in the lookup, whatever else the caller's info contains.
                Dim objEmpresasInfo_2 As New EmpresasInfo()
                objEmpresasInfo_2.Codigo_emp = objEmpresasInfo.Codigo_emp
                Me.FindByPrimaryKey(objEmpresasInfo_2)
                ' Not at EOF means the key was found. At EOF, the row was not loaded and nothing
                ' local is removed.
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits both the delete and AcceptChanges to the record just
                    ' found, leaving every other loaded row and its pending state untouched.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Runs on the found and not-found paths alike, once the search has been made.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#End Region
#End Region

#Region " Métodos "

    ''' <summary>
    ''' Copies the current row into a new EmpresasInfo. The copy is skipped when the view is
    ''' at BOF or EOF, which for an ADO recordset means it has no current row. In that case
    ''' the returned object is a blank EmpresasInfo, not Nothing.
    ''' </summary>
    Public Function GetInfoData() As EmpresasInfo
        ' Created before the row test, so a blank info, not Nothing, is returned when there is no
        ' current row.
        Dim objEmpresasInfo As New EmpresasInfo()
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' The key, like CGC_emp, IE_emp, CEP_emp, RedIcms_emp, IpiIsenta_emp, AtInat_emp and
            ' TipoInsc_emp, is read without IsColumnNull. These are the same columns AddNew writes
            ' without a null check.
            objEmpresasInfo.Codigo_emp = Codigo_emp

            ' For a null column the info property is left as the new EmpresasInfo holds it. A
            ' caller cannot tell a null column from one holding that initial value by reading
            ' the info object alone.
            ' Column names here are string literals, not the EmpresasColumnNames properties.
            ' Renaming a column means changing these literals as well as that class.
            If Not IsColumnNull("Desc_emp") Then
                objEmpresasInfo.Desc_emp = Desc_emp
            End If

            ' Read without a null test, matching how AddNew writes them.
            objEmpresasInfo.CGC_emp = CGC_emp
            objEmpresasInfo.IE_emp = IE_emp

            If Not IsColumnNull("Endereco_emp") Then
                objEmpresasInfo.Endereco_emp = Endereco_emp
            End If

            If Not IsColumnNull("Setor_emp") Then
                objEmpresasInfo.Setor_emp = Setor_emp
            End If

            If Not IsColumnNull("Cidade_emp") Then
                objEmpresasInfo.Cidade_emp = Cidade_emp
            End If

            If Not IsColumnNull("UF_emp") Then
                objEmpresasInfo.UF_emp = UF_emp
            End If

            ' Read unconditionally, like CGC_emp.
            objEmpresasInfo.CEP_emp = CEP_emp

            If Not IsColumnNull("Fone_emp") Then
                objEmpresasInfo.Fone_emp = Fone_emp
            End If

            If Not IsColumnNull("Fax_emp") Then
                objEmpresasInfo.Fax_emp = Fax_emp
            End If

            ' The three numeric columns with no null test are read as-is.
            objEmpresasInfo.RedIcms_emp = RedIcms_emp
            objEmpresasInfo.IpiIsenta_emp = IpiIsenta_emp
            objEmpresasInfo.AtInat_emp = AtInat_emp

            If Not IsColumnNull("CodEmPresaNet_emp") Then
                objEmpresasInfo.CodEmPresaNet_emp = CodEmPresaNet_emp
            End If

            If Not IsColumnNull("Anexos_Emp") Then
                objEmpresasInfo.Anexos_Emp = Anexos_Emp
            End If

            If Not IsColumnNull("InscrMunic_emp") Then
                objEmpresasInfo.InscrMunic_emp = InscrMunic_emp
            End If

            If Not IsColumnNull("EmpresaFolha_emp") Then
                objEmpresasInfo.EmpresaFolha_emp = EmpresaFolha_emp
            End If

            If Not IsColumnNull("NumCid_emp") Then
                objEmpresasInfo.NumCid_emp = NumCid_emp
            End If

            If Not IsColumnNull("Email_emp") Then
                objEmpresasInfo.Email_emp = Email_emp
            End If

            ' TipoInsc_emp is the last column read without a null test.
            objEmpresasInfo.TipoInsc_emp = TipoInsc_emp

            If Not IsColumnNull("NumEnd_emp") Then
                objEmpresasInfo.NumEnd_emp = NumEnd_emp
            End If

            If Not IsColumnNull("OptSimples_emp") Then
                objEmpresasInfo.OptSimples_emp = OptSimples_emp
            End If

            If Not IsColumnNull("QtdeSocio_Emp") Then
                objEmpresasInfo.QtdeSocio_Emp = QtdeSocio_Emp
            End If

            If Not IsColumnNull("DDDFone_Emp") Then
                objEmpresasInfo.DDDFone_Emp = DDDFone_Emp
            End If

            If Not IsColumnNull("DDDFax_Emp") Then
                objEmpresasInfo.DDDFax_Emp = DDDFax_Emp
            End If

            If Not IsColumnNull("IncetivadorCultural_emp") Then
                objEmpresasInfo.IncetivadorCultural_emp = IncetivadorCultural_emp
            End If

            If Not IsColumnNull("CodIdxCorrPat_Emp") Then
                objEmpresasInfo.CodIdxCorrPat_Emp = CodIdxCorrPat_Emp
            End If

            If Not IsColumnNull("CodIdxIndPat_Emp") Then
                objEmpresasInfo.CodIdxIndPat_Emp = CodIdxIndPat_Emp
            End If

            ' For a null date, DataSimples_emp in the returned info keeps the value the new info
            ' started with. Callers need to check the column, not the date, to detect a missing
            ' value.
            If Not IsColumnNull("DataSimples_emp") Then
                objEmpresasInfo.DataSimples_emp = DataSimples_emp
            End If

            If Not IsColumnNull("InsNIRE_emp") Then
                objEmpresasInfo.InsNIRE_emp = InsNIRE_emp
            End If

            If Not IsColumnNull("InsSuframa_emp") Then
                objEmpresasInfo.InsSuframa_emp = InsSuframa_emp
            End If

            If Not IsColumnNull("NumBrr_emp") Then
                objEmpresasInfo.NumBrr_emp = NumBrr_emp
            End If

            If Not IsColumnNull("NumLogr_emp") Then
                objEmpresasInfo.NumLogr_emp = NumLogr_emp
            End If

            If Not IsColumnNull("CodPesEmpresa_emp") Then
                objEmpresasInfo.CodPesEmpresa_emp = CodPesEmpresa_emp
            End If

            If Not IsColumnNull("CodGrupo_emp") Then
                objEmpresasInfo.CodGrupo_emp = CodGrupo_emp
            End If

            ' Last column, in the same order as AddNew, so a row copied out here and passed back
            ' to AddNew restores the same columns.
            If Not IsColumnNull("NomeFantasia_emp") Then
                objEmpresasInfo.NomeFantasia_emp = NomeFantasia_emp
            End If

        End If
        ' Returned whether or not a row was current. See the summary above for the empty case.
        Return objEmpresasInfo
    End Function

#End Region

#Region " Inner Classes "

    ''' <summary>
    ''' Shared factory properties, one per column, each giving an ADO parameter named with "@" plus
    ''' the column name. Each Get calls CriaADODBAParameter again, and nothing is stored in the
    ''' class. Text columns pass their maximum length, and fixed-size types pass 0.
    ''' ComVisible(False) keeps the class out of COM, while EmpresasColumnNames below is exposed
    ''' with ComClass.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
#Region " Constructor "

        ''' <summary>
        ''' Every member is Shared, so an instance is never needed to reach the parameters.
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region " Fields "
        ''' <summary>
        ''' SmallInt matches the Short key taken by Delete. Size 0 is used for every fixed-size type
        ''' in this class.
        ''' </summary>
        Public Shared ReadOnly Property Codigo_emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Codigo_emp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Desc_emp() As UAUADODB.Parameter
            Get
                ' The size argument is the VarChar length. Desc_emp and NomeFantasia_emp share the
                ' largest length here, 150.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Desc_emp", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property CGC_emp() As UAUADODB.Parameter
            Get
                ' CGC_emp is limited to 14 characters, IE_emp to 20.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CGC_emp", SqlDbType.VarChar, 14)
            End Get
        End Property

        Public Shared ReadOnly Property IE_emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@IE_emp", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Endereco_emp() As UAUADODB.Parameter
            Get
                ' Endereco_emp and Setor_emp both allow 100 characters.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Endereco_emp", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property Setor_emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Setor_emp", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property Cidade_emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Cidade_emp", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property UF_emp() As UAUADODB.Parameter
            Get
                ' UF_emp is limited to 5 characters.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@UF_emp", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CEP_emp() As UAUADODB.Parameter
            Get
                ' CEP_emp is limited to 8 characters.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CEP_emp", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Fone_emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Fone_emp", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Fax_emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Fax_emp", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property RedIcms_emp() As UAUADODB.Parameter
            Get
                ' RedIcms_emp is the only parameter built from an ADO DataTypeEnum rather than
                ' SqlDbType. It passes two numeric arguments, 18 and 6, to a different overload of
                ' CriaADODBAParameter.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@RedIcms_emp", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property IpiIsenta_emp() As UAUADODB.Parameter
            Get
                ' TinyInt columns all pass size 0: IpiIsenta_emp, AtInat_emp, Anexos_Emp,
                ' TipoInsc_emp, OptSimples_emp and QtdeSocio_Emp.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@IpiIsenta_emp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@AtInat_emp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodEmPresaNet_emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodEmPresaNet_emp", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_Emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_Emp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property InscrMunic_emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@InscrMunic_emp", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaFolha_emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@EmpresaFolha_emp", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property NumCid_emp() As UAUADODB.Parameter
            Get
                ' NumCid_emp, NumBrr_emp, NumLogr_emp and CodPesEmpresa_emp are the Int
                ' parameters.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumCid_emp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Email_emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Email_emp", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property TipoInsc_emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TipoInsc_emp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumEnd_emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumEnd_emp", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property OptSimples_emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@OptSimples_emp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeSocio_Emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeSocio_Emp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DDDFone_Emp() As UAUADODB.Parameter
            Get
                ' The two DDD parameters are limited to 2 characters each.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DDDFone_Emp", SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property DDDFax_Emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DDDFax_Emp", SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property IncetivadorCultural_emp() As UAUADODB.Parameter
            Get
                ' IncetivadorCultural_emp is the only Bit parameter.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@IncetivadorCultural_emp", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodIdxCorrPat_Emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodIdxCorrPat_Emp", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodIdxIndPat_Emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodIdxIndPat_Emp", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property DataSimples_emp() As UAUADODB.Parameter
            Get
                ' DataSimples_emp is the only DateTime parameter.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataSimples_emp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property InsNIRE_emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@InsNIRE_emp", SqlDbType.VarChar, 11)
            End Get
        End Property

        Public Shared ReadOnly Property InsSuframa_emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@InsSuframa_emp", SqlDbType.VarChar, 9)
            End Get
        End Property

        Public Shared ReadOnly Property NumBrr_emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumBrr_emp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumLogr_emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumLogr_emp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPesEmpresa_emp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodPesEmpresa_emp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodGrupo_emp() As UAUADODB.Parameter
            Get
                ' CodGrupo_emp is a 30-character VarChar, the same length as InscrMunic_emp.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CodGrupo_emp", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property NomeFantasia_emp() As UAUADODB.Parameter
            Get
                ' Last parameter, in the same column order as AddNew and GetInfoData.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NomeFantasia_emp", SqlDbType.VarChar, 150)
            End Get
        End Property
#End Region

    End Class

    ''' <summary>
    ''' Classe que representa os nomes das colunas da tabela [Empresas]
    ''' </summary>
    <ComClass()> _
    Partial Public Class EmpresasColumnNames

        ''' <summary>
        ''' Each property returns a string equal to its own property name. AddNew reads these
        ''' through the info's ColumnNames when testing and setting nulls. A rename must keep these
        ''' strings, the literals in GetInfoData and the Parameters names in step.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public ReadOnly Property Codigo_emp() As String
            Get
                ' The key column name, also used for the @Codigo_emp parameter.
                Return "Codigo_emp"
            End Get
        End Property

        Public ReadOnly Property Desc_emp() As String
            Get
                Return "Desc_emp"
            End Get
        End Property

        Public ReadOnly Property CGC_emp() As String
            Get
                Return "CGC_emp"
            End Get
        End Property

        Public ReadOnly Property IE_emp() As String
            Get
                Return "IE_emp"
            End Get
        End Property

        Public ReadOnly Property Endereco_emp() As String
            Get
                Return "Endereco_emp"
            End Get
        End Property

        Public ReadOnly Property Setor_emp() As String
            Get
                Return "Setor_emp"
            End Get
        End Property

        Public ReadOnly Property Cidade_emp() As String
            Get
                Return "Cidade_emp"
            End Get
        End Property

        Public ReadOnly Property UF_emp() As String
            Get
                Return "UF_emp"
            End Get
        End Property

        Public ReadOnly Property CEP_emp() As String
            Get
                Return "CEP_emp"
            End Get
        End Property

        Public ReadOnly Property Fone_emp() As String
            Get
                Return "Fone_emp"
            End Get
        End Property

        Public ReadOnly Property Fax_emp() As String
            Get
                Return "Fax_emp"
            End Get
        End Property

        Public ReadOnly Property RedIcms_emp() As String
            Get
                ' RedIcms_emp is the column whose parameter is built with the ADO type overload.
                Return "RedIcms_emp"
            End Get
        End Property

        Public ReadOnly Property IpiIsenta_emp() As String
            Get
                Return "IpiIsenta_emp"
            End Get
        End Property

        Public ReadOnly Property AtInat_emp() As String
            Get
                Return "AtInat_emp"
            End Get
        End Property

        Public ReadOnly Property CodEmPresaNet_emp() As String
            Get
                Return "CodEmPresaNet_emp"
            End Get
        End Property

        Public ReadOnly Property Anexos_Emp() As String
            Get
                Return "Anexos_Emp"
            End Get
        End Property

        Public ReadOnly Property InscrMunic_emp() As String
            Get
                Return "InscrMunic_emp"
            End Get
        End Property

        Public ReadOnly Property EmpresaFolha_emp() As String
            Get
                Return "EmpresaFolha_emp"
            End Get
        End Property

        Public ReadOnly Property NumCid_emp() As String
            Get
                Return "NumCid_emp"
            End Get
        End Property

        Public ReadOnly Property Email_emp() As String
            Get
                Return "Email_emp"
            End Get
        End Property

        Public ReadOnly Property TipoInsc_emp() As String
            Get
                Return "TipoInsc_emp"
            End Get
        End Property

        Public ReadOnly Property NumEnd_emp() As String
            Get
                Return "NumEnd_emp"
            End Get
        End Property

        Public ReadOnly Property OptSimples_emp() As String
            Get
                Return "OptSimples_emp"
            End Get
        End Property

        Public ReadOnly Property QtdeSocio_Emp() As String
            Get
                Return "QtdeSocio_Emp"
            End Get
        End Property

        Public ReadOnly Property DDDFone_Emp() As String
            Get
                Return "DDDFone_Emp"
            End Get
        End Property

        Public ReadOnly Property DDDFax_Emp() As String
            Get
                Return "DDDFax_Emp"
            End Get
        End Property

        Public ReadOnly Property IncetivadorCultural_emp() As String
            Get
                Return "IncetivadorCultural_emp"
            End Get
        End Property

        Public ReadOnly Property CodIdxCorrPat_Emp() As String
            Get
                Return "CodIdxCorrPat_Emp"
            End Get
        End Property

        Public ReadOnly Property CodIdxIndPat_Emp() As String
            Get
                Return "CodIdxIndPat_Emp"
            End Get
        End Property

        Public ReadOnly Property DataSimples_emp() As String
            Get
                ' DataSimples_emp is the date column named in GetInfoData's null test.
                Return "DataSimples_emp"
            End Get
        End Property

        Public ReadOnly Property InsNIRE_emp() As String
            Get
                Return "InsNIRE_emp"
            End Get
        End Property

        Public ReadOnly Property InsSuframa_emp() As String
            Get
                Return "InsSuframa_emp"
            End Get
        End Property

        Public ReadOnly Property NumBrr_emp() As String
            Get
                Return "NumBrr_emp"
            End Get
        End Property

        Public ReadOnly Property NumLogr_emp() As String
            Get
                Return "NumLogr_emp"
            End Get
        End Property

        Public ReadOnly Property CodPesEmpresa_emp() As String
            Get
                Return "CodPesEmpresa_emp"
            End Get
        End Property

        Public ReadOnly Property CodGrupo_emp() As String
            Get
                Return "CodGrupo_emp"
            End Get
        End Property

        Public ReadOnly Property NomeFantasia_emp() As String
            Get
                ' Last name, matching the final column of the other lists.
                Return "NomeFantasia_emp"
            End Get
        End Property
    End Class

#End Region

End Class
