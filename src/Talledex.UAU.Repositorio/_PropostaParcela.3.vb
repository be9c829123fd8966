' Supplies the proposal-installment entity base class with its write path, a way to read the
' current row back into an info object, a nested class that builds ADO parameters, and a
' COM-visible class that returns column names. AddNew either appends a row or reuses a loaded row
' found by key, then copies every field from the info object and sets optional columns to null
' when the info marks them null. Insert, Alter and both Delete overloads validate first and then
' pass the info to the base class. The object-based Delete also removes the matching row from the
' loaded recordset, saving the cursor position and filter before the search and restoring them
' afterwards. The key lookups in AddNew and Delete go through FindByPrimaryKey, and Delete fills
' only NumProp_ppar, NumParc_ppar, Tipo_pPar and NumParcGer_ppar for that lookup.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports UAUADODB


Partial Public MustInherit Class _PropostaParcela
    Inherits SqlClientEntity

#Region "Inserção, Remoção e Atualização"
    ''' <summary>
    ''' Validation runs before the recordset is touched, so invalid data leaves the cursor and rows
    ''' unchanged. The field assignments below write into whichever row is current once the If block
    ''' ends. That is either a newly appended row or an existing row that FindByPrimaryKey landed
    ''' on, so adding a key that is already loaded overwrites that row instead of creating a
    ''' duplicate.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPropostaParcelaInfo As PropostaParcelaInfo)
        Try
            ValidaDados(objPropostaParcelaInfo)
            ' With no loaded rows there is nothing to search, so a row is appended straight away
            ' and FindByPrimaryKey is not called.
            If RowCount = 0 Then
                MyBase.AddNew()
            Else
                FindByPrimaryKey(objPropostaParcelaInfo)
                ' EOF after the search means no loaded row matched. For example, with a row keyed
                ' (10, 1, "P", 3) loaded, adding that same key leaves EOF false and the row is
                ' updated in place, while adding key (10, 2, "P", 3) reaches EOF and appends a new
                ' row.
                If CType(DefaultView, UAUADODB.RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            End If
            ' The key fields are copied along with the rest, so a newly appended row gets its key
            ' here. For an existing row the same values are written back.
            NumProp_ppar = objPropostaParcelaInfo.NumProp_ppar
            NumParc_ppar = objPropostaParcelaInfo.NumParc_ppar
            Tipo_pPar = objPropostaParcelaInfo.Tipo_pPar
            NumParcGer_ppar = objPropostaParcelaInfo.NumParcGer_ppar
            Data_ppar = objPropostaParcelaInfo.Data_ppar
            Valor_ppar = objPropostaParcelaInfo.Valor_ppar
            Origem_ppar = objPropostaParcelaInfo.Origem_ppar
            JurosParc_ppar = objPropostaParcelaInfo.JurosParc_ppar
            CodTv_ppar = objPropostaParcelaInfo.CodTv_ppar
            CodIdx_ppar = objPropostaParcelaInfo.CodIdx_ppar
            AmortParc_ppar = objPropostaParcelaInfo.AmortParc_ppar
            BeginEndParc_ppar = objPropostaParcelaInfo.BeginEndParc_ppar
            DataIdxParc_ppar = objPropostaParcelaInfo.DataIdxParc_ppar
            DataJurParc_ppar = objPropostaParcelaInfo.DataJurParc_ppar
            TotParc_ppar = objPropostaParcelaInfo.TotParc_ppar
            DataParc_ppar = objPropostaParcelaInfo.DataParc_ppar
            GrupoIdx_ppar = objPropostaParcelaInfo.GrupoIdx_ppar
            GrupoParc_ppar = objPropostaParcelaInfo.GrupoParc_ppar
            CobrarMulta_ppar = objPropostaParcelaInfo.CobrarMulta_ppar
            CobrarJurosAtr_ppar = objPropostaParcelaInfo.CobrarJurosAtr_ppar
            CobrarImposto_ppar = objPropostaParcelaInfo.CobrarImposto_ppar
            CobrarCPMF_ppar = objPropostaParcelaInfo.CobrarCPMF_ppar
            TotParcGrupo_ppar = objPropostaParcelaInfo.TotParcGrupo_ppar
            DtJurosComJuros_ppar = objPropostaParcelaInfo.DtJurosComJuros_ppar
            ' The four optional columns (DataIniPeriodoAluguel_ppar, DataSegJuros_ppar,
            ' PorcSegJuros_ppar, NumMdrPreferencial_ppar) are checked against the info's null
            ' state. When null, the row column is set null explicitly rather than receiving
            ' whatever the info's property returns. Every other column is copied unconditionally.
            If objPropostaParcelaInfo.IsColumnNull(objPropostaParcelaInfo.ColumnNames.DataIniPeriodoAluguel_ppar) Then
                SetColumnNull(objPropostaParcelaInfo.ColumnNames.DataIniPeriodoAluguel_ppar)
            Else
                DataIniPeriodoAluguel_ppar = objPropostaParcelaInfo.DataIniPeriodoAluguel_ppar
            End If
            If objPropostaParcelaInfo.IsColumnNull(objPropostaParcelaInfo.ColumnNames.DataSegJuros_ppar) Then
                SetColumnNull(objPropostaParcelaInfo.ColumnNames.DataSegJuros_ppar)
            Else
                DataSegJuros_ppar = objPropostaParcelaInfo.DataSegJuros_ppar
            End If
            If objPropostaParcelaInfo.IsColumnNull(objPropostaParcelaInfo.ColumnNames.PorcSegJuros_ppar) Then
                SetColumnNull(objPropostaParcelaInfo.ColumnNames.PorcSegJuros_ppar)
            Else
                PorcSegJuros_ppar = objPropostaParcelaInfo.PorcSegJuros_ppar
            End If
            CarenciaAtraso_ppar = objPropostaParcelaInfo.CarenciaAtraso_ppar
            CarenciaAtrasoCorrecao_ppar = objPropostaParcelaInfo.CarenciaAtrasoCorrecao_ppar
            CobrarJurosProRata_ppar = objPropostaParcelaInfo.CobrarJurosProRata_ppar
            CobrarJurosProRataPrimeiroMes_ppar = objPropostaParcelaInfo.CobrarJurosProRataPrimeiroMes_ppar
            CobrarTaxaAdm_ppar = objPropostaParcelaInfo.CobrarTaxaAdm_ppar
            If objPropostaParcelaInfo.IsColumnNull(objPropostaParcelaInfo.ColumnNames.NumMdrPreferencial_ppar) Then
                SetColumnNull(objPropostaParcelaInfo.ColumnNames.NumMdrPreferencial_ppar)
            Else
                NumMdrPreferencial_ppar = objPropostaParcelaInfo.NumMdrPreferencial_ppar
            End If
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its stack trace; nothing is handled or
            ' logged here.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Unlike AddNew, this does not add or position a row in the loaded recordset; after validation
    ''' the whole info goes to the base class insert.
    ''' </summary>
    Public Sub Insert(ByVal objPropostaParcelaInfo As PropostaParcelaInfo)
        Try
            ValidaDados(objPropostaParcelaInfo)
            MyBase.Insert(objPropostaParcelaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pattern as Insert: validate, then let the base class apply the change
    ''' described by the info.
    ''' </summary>
    Public Sub Alter(ByVal objPropostaParcelaInfo As PropostaParcelaInfo)
        Try
            ValidaDados(objPropostaParcelaInfo)
            MyBase.Alter(objPropostaParcelaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The keys are validated here and validated again by the object overload. Only the four key
    ''' fields are set on the new info, so the delete works without loading the other columns.
    ''' </summary>
    Public Sub Delete(ByVal NumParcGer_ppar As Int32, ByVal NumParc_ppar As Int32, ByVal NumProp_ppar As Int32, ByVal Tipo_pPar As String)
        Try
            ValidaDELETE(NumParcGer_ppar, NumParc_ppar, NumProp_ppar, Tipo_pPar)
            Dim objPropostaParcelaInfo As New PropostaParcelaInfo
            objPropostaParcelaInfo.NumProp_ppar = NumProp_ppar
            objPropostaParcelaInfo.NumParc_ppar = NumParc_ppar
            objPropostaParcelaInfo.Tipo_pPar = Tipo_pPar
            objPropostaParcelaInfo.NumParcGer_ppar = NumParcGer_ppar
            Delete(objPropostaParcelaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The base class delete runs first. The rest of the method then mirrors that delete in the
    ''' rows this instance has loaded, so the local recordset no longer shows a row that was
    ''' removed.
    ''' </summary>
    Public Sub Delete(ByVal objPropostaParcelaInfo As PropostaParcelaInfo)
        Dim deletedObjPropostaParcelaInfo As New PropostaParcela
        Try
            ValidaDELETE(objPropostaParcelaInfo.NumParcGer_ppar, objPropostaParcelaInfo.NumParc_ppar, objPropostaParcelaInfo.NumProp_ppar, objPropostaParcelaInfo.Tipo_pPar)

            MyBase.Delete(objPropostaParcelaInfo)
            ' With no loaded rows there is nothing to remove locally. Exiting before
            ' ArmazenarPosicaoEFiltro also means RestaurarPosicaoFiltro is never called without a
            ' matching save.
            If RowCount = 0 Then Exit Sub
            ' FindByPrimaryKey below moves the cursor, so the current position and filter are
            ' saved here and restored by RestaurarPosicaoFiltro once the local delete is done.
            ArmazenarPosicaoEFiltro()
            ' A separate info carrying only the four key fields is used for the lookup.
            Dim objPropostaParcelaInfo1 As New PropostaParcelaInfo
            objPropostaParcelaInfo1.NumProp_ppar = objPropostaParcelaInfo.NumProp_ppar
            objPropostaParcelaInfo1.NumParc_ppar = objPropostaParcelaInfo.NumParc_ppar
            objPropostaParcelaInfo1.Tipo_pPar = objPropostaParcelaInfo.Tipo_pPar
            objPropostaParcelaInfo1.NumParcGer_ppar = objPropostaParcelaInfo.NumParcGer_ppar
            FindByPrimaryKey(objPropostaParcelaInfo1)
            ' If nothing matched (EOF), the recordset is left as it was. Otherwise only the
            ' current record is deleted, and AcceptChanges uses the same adAffectCurrent scope, so
            ' other pending row changes are not committed by this call.
            If Not CType(DefaultView, UAUADODB.RecordsetClass).EOF Then
                CType(DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
            End If
            RestaurarPosicaoFiltro()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object and does not move the cursor.
    ''' </summary>
    Public Function GetInfoData() As PropostaParcelaInfo
        Dim myPropostaParcelaInfo As New PropostaParcelaInfo
        ' Fields are read only when there is a current row, that is, when neither EOF nor BOF is
        ' true. With no current row the caller gets an info holding default values.
        If Not (CType(DefaultView, UAUADODB.RecordsetClass).EOF OrElse CType(DefaultView, UAUADODB.RecordsetClass).BOF) Then
            myPropostaParcelaInfo.NumProp_ppar = NumProp_ppar
            myPropostaParcelaInfo.NumParc_ppar = NumParc_ppar
            myPropostaParcelaInfo.Tipo_pPar = Tipo_pPar
            myPropostaParcelaInfo.NumParcGer_ppar = NumParcGer_ppar
            myPropostaParcelaInfo.Data_ppar = Data_ppar
            myPropostaParcelaInfo.Valor_ppar = Valor_ppar
            myPropostaParcelaInfo.Origem_ppar = Origem_ppar
            myPropostaParcelaInfo.JurosParc_ppar = JurosParc_ppar
            myPropostaParcelaInfo.CodTv_ppar = CodTv_ppar
            myPropostaParcelaInfo.CodIdx_ppar = CodIdx_ppar
            myPropostaParcelaInfo.AmortParc_ppar = AmortParc_ppar
            myPropostaParcelaInfo.BeginEndParc_ppar = BeginEndParc_ppar
            myPropostaParcelaInfo.DataIdxParc_ppar = DataIdxParc_ppar
            myPropostaParcelaInfo.DataJurParc_ppar = DataJurParc_ppar
            myPropostaParcelaInfo.TotParc_ppar = TotParc_ppar
            myPropostaParcelaInfo.DataParc_ppar = DataParc_ppar
            myPropostaParcelaInfo.GrupoIdx_ppar = GrupoIdx_ppar
            myPropostaParcelaInfo.GrupoParc_ppar = GrupoParc_ppar
            myPropostaParcelaInfo.CobrarMulta_ppar = CobrarMulta_ppar
            myPropostaParcelaInfo.CobrarJurosAtr_ppar = CobrarJurosAtr_ppar
            myPropostaParcelaInfo.CobrarImposto_ppar = CobrarImposto_ppar
            myPropostaParcelaInfo.CobrarCPMF_ppar = CobrarCPMF_ppar
            myPropostaParcelaInfo.TotParcGrupo_ppar = TotParcGrupo_ppar
            myPropostaParcelaInfo.DtJurosComJuros_ppar = DtJurosComJuros_ppar
            ' The names tested here match the strings returned by PropostaParcelaColumnNames. When
            ' a column is null, its info property is not assigned and keeps whatever value a new
            ' PropostaParcelaInfo starts with.
            If Not IsColumnNull("DataIniPeriodoAluguel_ppar") Then
                myPropostaParcelaInfo.DataIniPeriodoAluguel_ppar = DataIniPeriodoAluguel_ppar
            End If
            If Not IsColumnNull("DataSegJuros_ppar") Then
                myPropostaParcelaInfo.DataSegJuros_ppar = DataSegJuros_ppar
            End If
            If Not IsColumnNull("PorcSegJuros_ppar") Then
                myPropostaParcelaInfo.PorcSegJuros_ppar = PorcSegJuros_ppar
            End If
            myPropostaParcelaInfo.CarenciaAtraso_ppar = CarenciaAtraso_ppar
            myPropostaParcelaInfo.CarenciaAtrasoCorrecao_ppar = CarenciaAtrasoCorrecao_ppar
            myPropostaParcelaInfo.CobrarJurosProRata_ppar = CobrarJurosProRata_ppar
            myPropostaParcelaInfo.CobrarJurosProRataPrimeiroMes_ppar = CobrarJurosProRataPrimeiroMes_ppar
            myPropostaParcelaInfo.CobrarTaxaAdm_ppar = CobrarTaxaAdm_ppar
            If Not IsColumnNull("NumMdrPreferencial_ppar") Then
                myPropostaParcelaInfo.NumMdrPreferencial_ppar = NumMdrPreferencial_ppar
            End If
        End If
        ' Assigning to the function name sets the return value. An info is always returned,
        ' whether or not a row was current.
        GetInfoData = myPropostaParcelaInfo
    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property creates a new ADO parameter on every access, named "@" plus the column name
    ''' and given a SQL type and size. Callers therefore get a separate parameter object each time,
    ''' and setting a value on one does not affect later reads. The class is hidden from COM.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters
        ''' <summary>
        ''' The four key columns come first: three Int parameters and the VarChar Tipo_pPar.
        ''' </summary>
        Public Shared ReadOnly Property NumProp_ppar() As UAUADODB.Parameter
            Get
                NumProp_ppar = UAUADODBUtil.CriaADODBAParameter("@NumProp_ppar", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumParc_ppar() As UAUADODB.Parameter
            Get
                NumParc_ppar = UAUADODBUtil.CriaADODBAParameter("@NumParc_ppar", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_pPar() As UAUADODB.Parameter
            Get
                ' VarChar with size 3, the only length given for this column's parameter.
                Tipo_pPar = UAUADODBUtil.CriaADODBAParameter("@Tipo_pPar", SqlDbType.VarChar, 3)
            End Get
        End Property

        Public Shared ReadOnly Property NumParcGer_ppar() As UAUADODB.Parameter
            Get
                NumParcGer_ppar = UAUADODBUtil.CriaADODBAParameter("@NumParcGer_ppar", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Data_ppar() As UAUADODB.Parameter
            Get
                Data_ppar = UAUADODBUtil.CriaADODBAParameter("@Data_ppar", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_ppar() As UAUADODB.Parameter
            Get
                ' Unlike most properties, this one passes an ADO DataTypeEnum value instead of a
                ' SqlDbType and supplies a fourth argument of 6. JurosParc_ppar and
                ' PorcSegJuros_ppar use the same type with 15 in that position.
                Valor_ppar = UAUADODBUtil.CriaADODBAParameter("@Valor_ppar", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Origem_ppar() As UAUADODB.Parameter
            Get
                Origem_ppar = UAUADODBUtil.CriaADODBAParameter("@Origem_ppar", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property JurosParc_ppar() As UAUADODB.Parameter
            Get
                JurosParc_ppar = UAUADODBUtil.CriaADODBAParameter("@JurosParc_ppar", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property CodTv_ppar() As UAUADODB.Parameter
            Get
                ' CodTv_ppar and CodIdx_ppar are both VarChar parameters with size 5.
                CodTv_ppar = UAUADODBUtil.CriaADODBAParameter("@CodTv_ppar", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodIdx_ppar() As UAUADODB.Parameter
            Get
                CodIdx_ppar = UAUADODBUtil.CriaADODBAParameter("@CodIdx_ppar", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property AmortParc_ppar() As UAUADODB.Parameter
            Get
                ' TinyInt parameters pass 0 as the size, the same as the other fixed-size types in
                ' this class.
                AmortParc_ppar = UAUADODBUtil.CriaADODBAParameter("@AmortParc_ppar", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property BeginEndParc_ppar() As UAUADODB.Parameter
            Get
                BeginEndParc_ppar = UAUADODBUtil.CriaADODBAParameter("@BeginEndParc_ppar", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataIdxParc_ppar() As UAUADODB.Parameter
            Get
                DataIdxParc_ppar = UAUADODBUtil.CriaADODBAParameter("@DataIdxParc_ppar", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataJurParc_ppar() As UAUADODB.Parameter
            Get
                DataJurParc_ppar = UAUADODBUtil.CriaADODBAParameter("@DataJurParc_ppar", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TotParc_ppar() As UAUADODB.Parameter
            Get
                ' TotParc_ppar, GrupoIdx_ppar, GrupoParc_ppar and TotParcGrupo_ppar are built as
                ' SmallInt.
                TotParc_ppar = UAUADODBUtil.CriaADODBAParameter("@TotParc_ppar", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataParc_ppar() As UAUADODB.Parameter
            Get
                DataParc_ppar = UAUADODBUtil.CriaADODBAParameter("@DataParc_ppar", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property GrupoIdx_ppar() As UAUADODB.Parameter
            Get
                GrupoIdx_ppar = UAUADODBUtil.CriaADODBAParameter("@GrupoIdx_ppar", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property GrupoParc_ppar() As UAUADODB.Parameter
            Get
                GrupoParc_ppar = UAUADODBUtil.CriaADODBAParameter("@GrupoParc_ppar", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarMulta_ppar() As UAUADODB.Parameter
            Get
                CobrarMulta_ppar = UAUADODBUtil.CriaADODBAParameter("@CobrarMulta_ppar", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarJurosAtr_ppar() As UAUADODB.Parameter
            Get
                CobrarJurosAtr_ppar = UAUADODBUtil.CriaADODBAParameter("@CobrarJurosAtr_ppar", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarImposto_ppar() As UAUADODB.Parameter
            Get
                CobrarImposto_ppar = UAUADODBUtil.CriaADODBAParameter("@CobrarImposto_ppar", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CobrarCPMF_ppar() As UAUADODB.Parameter
            Get
                CobrarCPMF_ppar = UAUADODBUtil.CriaADODBAParameter("@CobrarCPMF_ppar", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TotParcGrupo_ppar() As UAUADODB.Parameter
            Get
                TotParcGrupo_ppar = UAUADODBUtil.CriaADODBAParameter("@TotParcGrupo_ppar", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtJurosComJuros_ppar() As UAUADODB.Parameter
            Get
                DtJurosComJuros_ppar = UAUADODBUtil.CriaADODBAParameter("@DtJurosComJuros_ppar", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Parameters for the columns that AddNew and GetInfoData treat as nullable are built the
        ''' same way as the others; nothing here marks them as nullable.
        ''' </summary>
        Public Shared ReadOnly Property DataIniPeriodoAluguel_ppar() As UAUADODB.Parameter
            Get
                DataIniPeriodoAluguel_ppar = UAUADODBUtil.CriaADODBAParameter("@DataIniPeriodoAluguel_ppar", SqlDbType.DateTime, 0)
            End Get
        End Property


        Public Shared ReadOnly Property DataSegJuros_ppar() As UAUADODB.Parameter
            Get
                DataSegJuros_ppar = UAUADODBUtil.CriaADODBAParameter("@DataSegJuros_ppar", SqlDbType.DateTime, 0)
            End Get
        End Property


        Public Shared ReadOnly Property PorcSegJuros_ppar() As UAUADODB.Parameter
            Get
                PorcSegJuros_ppar = UAUADODBUtil.CriaADODBAParameter("@PorcSegJuros_ppar", UAUADODB.DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property


        Public Shared ReadOnly Property CarenciaAtraso_ppar() As UAUADODB.Parameter
            Get
                CarenciaAtraso_ppar = UAUADODBUtil.CriaADODBAParameter("@CarenciaAtraso_ppar", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CarenciaAtrasoCorrecao_ppar() As UAUADODB.Parameter
            Get
                CarenciaAtrasoCorrecao_ppar = UAUADODBUtil.CriaADODBAParameter("@CarenciaAtrasoCorrecao_ppar", SqlDbType.SmallInt, 0)
            End Get
        End Property


        Public Shared ReadOnly Property CobrarJurosProRata_ppar() As UAUADODB.Parameter
            Get
                ' Built as SmallInt, although the nearby CobrarJurosProRataPrimeiroMes_ppar uses
                ' Bit.
                CobrarJurosProRata_ppar = UAUADODBUtil.CriaADODBAParameter("@CobrarJurosProRata_ppar", SqlDbType.SmallInt, 0)
            End Get
        End Property


        Public Shared ReadOnly Property CobrarJurosProRataPrimeiroMes_ppar() As UAUADODB.Parameter
            Get
                ' The only Bit-typed parameter in this class.
                CobrarJurosProRataPrimeiroMes_ppar = UAUADODBUtil.CriaADODBAParameter("@CobrarJurosProRataPrimeiroMes_ppar", SqlDbType.Bit, 0)
            End Get
        End Property


        Public Shared ReadOnly Property CobrarTaxaAdm_ppar() As UAUADODB.Parameter
            Get
                CobrarTaxaAdm_ppar = UAUADODBUtil.CriaADODBAParameter("@CobrarTaxaAdm_ppar", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumMdrPreferencial_ppar() As UAUADODB.Parameter
            Get
                ' NumMdrPreferencial_ppar is an Int parameter and one of the four columns that
                ' AddNew and GetInfoData check for null.
                NumMdrPreferencial_ppar = UAUADODBUtil.CriaADODBAParameter("@NumMdrPreferencial_ppar", SqlDbType.Int, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' A COM-exposed class whose instance properties return the column names as fixed strings. Each
    ''' string matches its property name, the parameter name without "@", and the literal strings
    ''' used in GetInfoData's IsColumnNull calls. Changing one of these strings without updating
    ''' those places would break the match.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class PropostaParcelaColumnNames

        Public ReadOnly Property NumProp_ppar() As String
            Get
                Return "NumProp_ppar"
            End Get
        End Property

        Public ReadOnly Property NumParc_ppar() As String
            Get
                Return "NumParc_ppar"
            End Get
        End Property

        Public ReadOnly Property Tipo_pPar() As String
            Get
                ' The casing "Tipo_pPar" differs from the "_ppar" suffix of the other columns. It
                ' is returned exactly as written, and the parameter and key handling above use the
                ' same spelling.
                Return "Tipo_pPar"
            End Get
        End Property

        Public ReadOnly Property NumParcGer_ppar() As String
            Get
                Return "NumParcGer_ppar"
            End Get
        End Property

        Public ReadOnly Property Data_ppar() As String
            Get
                Return "Data_ppar"
            End Get
        End Property

        Public ReadOnly Property Valor_ppar() As String
            Get
                Return "Valor_ppar"
            End Get
        End Property

        Public ReadOnly Property Origem_ppar() As String
            Get
                Return "Origem_ppar"
            End Get
        End Property

        Public ReadOnly Property JurosParc_ppar() As String
            Get
                Return "JurosParc_ppar"
            End Get
        End Property

        Public ReadOnly Property CodTv_ppar() As String
            Get
                Return "CodTv_ppar"
            End Get
        End Property

        Public ReadOnly Property CodIdx_ppar() As String
            Get
                Return "CodIdx_ppar"
            End Get
        End Property

        Public ReadOnly Property AmortParc_ppar() As String
            Get
                Return "AmortParc_ppar"
            End Get
        End Property

        Public ReadOnly Property BeginEndParc_ppar() As String
            Get
                Return "BeginEndParc_ppar"
            End Get
        End Property

        Public ReadOnly Property DataIdxParc_ppar() As String
            Get
                Return "DataIdxParc_ppar"
            End Get
        End Property

        Public ReadOnly Property DataJurParc_ppar() As String
            Get
                Return "DataJurParc_ppar"
            End Get
        End Property

        Public ReadOnly Property TotParc_ppar() As String
            Get
                Return "TotParc_ppar"
            End Get
        End Property

        Public ReadOnly Property DataParc_ppar() As String
            Get
                Return "DataParc_ppar"
            End Get
        End Property

        Public ReadOnly Property GrupoIdx_ppar() As String
            Get
                Return "GrupoIdx_ppar"
            End Get
        End Property

        Public ReadOnly Property GrupoParc_ppar() As String
            Get
                Return "GrupoParc_ppar"
            End Get
        End Property

        Public ReadOnly Property CobrarMulta_ppar() As String
            Get
                Return "CobrarMulta_ppar"
            End Get
        End Property

        Public ReadOnly Property CobrarJurosAtr_ppar() As String
            Get
                Return "CobrarJurosAtr_ppar"
            End Get
        End Property

        Public ReadOnly Property CobrarImposto_ppar() As String
            Get
                Return "CobrarImposto_ppar"
            End Get
        End Property

        Public ReadOnly Property CobrarCPMF_ppar() As String
            Get
                Return "CobrarCPMF_ppar"
            End Get
        End Property

        Public ReadOnly Property TotParcGrupo_ppar() As String
            Get
                Return "TotParcGrupo_ppar"
            End Get
        End Property

        Public ReadOnly Property DtJurosComJuros_ppar() As String
            Get
                Return "DtJurosComJuros_ppar"
            End Get
        End Property

        ''' <summary>
        ''' This name and the ones for DataSegJuros_ppar, PorcSegJuros_ppar and
        ''' NumMdrPreferencial_ppar identify the optional columns whose null state is checked when
        ''' copying data.
        ''' </summary>
        Public ReadOnly Property DataIniPeriodoAluguel_ppar() As String
            Get
                Return "DataIniPeriodoAluguel_ppar"
            End Get
        End Property

        Public ReadOnly Property DataSegJuros_ppar() As String
            Get
                Return "DataSegJuros_ppar"
            End Get
        End Property

        Public ReadOnly Property PorcSegJuros_ppar() As String
            Get
                Return "PorcSegJuros_ppar"
            End Get
        End Property

        Public ReadOnly Property CarenciaAtraso_ppar() As String
            Get
                Return "CarenciaAtraso_ppar"
            End Get
        End Property

        Public ReadOnly Property CarenciaAtrasoCorrecao_ppar() As String
            Get
                Return "CarenciaAtrasoCorrecao_ppar"
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRata_ppar() As String
            Get
                Return "CobrarJurosProRata_ppar"
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_ppar() As String
            Get
                Return "CobrarJurosProRataPrimeiroMes_ppar"
            End Get
        End Property

        Public ReadOnly Property CobrarTaxaAdm_ppar() As String
            Get
                Return "CobrarTaxaAdm_ppar"
            End Get
        End Property

        Public ReadOnly Property NumMdrPreferencial_ppar() As String
            Get
                ' The last column name here matches the last nullable check in both AddNew and
                ' GetInfoData.
                Return "NumMdrPreferencial_ppar"
            End Get
        End Property

    End Class
#End Region

End Class
