' Maps one row of the Parc_Proc data between this entity and a Parc_ProcInfo object, and describes
' the ADO parameters for the same columns. GetInfoData reads the current row of the entity's
' DefaultView through the typed properties of _Parc_Proc. It copies the row into a new Info, using
' IsColumnNull on most columns so that a database null leaves the matching Info member at its
' default. The nested Parameters class has one shared read-only property per column, and each
' returns a parameter named after the column with an "@" prefix and that column's SQL type and
' size. The two halves share no state: GetInfoData depends on where the DefaultView cursor stands,
' while Parameters depends on nothing at all.
Imports System.Data.SqlClient
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _Parc_Proc
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Takes a snapshot of the row under the DefaultView cursor, so callers must move the cursor
    ''' first. Later changes to the entity or a cursor move do not touch an Info already returned,
    ''' because the members are assigned once here and the method keeps no reference to the object.
    ''' </summary>
    Public Function GetInfoData() As Parc_ProcInfo

        ' A fresh object is made on every call, so results from separate calls are always distinct
        ' instances even when they describe the same row.
        Dim __Info As New Parc_ProcInfo
        ' The copy is skipped when EOF or BOF is true, which is how ADO reports that there is no
        ' current row. In that case the Info is returned exactly as its constructor left it.
        If DefaultView.EOF = False AndAlso DefaultView.BOF = False Then
            ' The four columns from here through NumParc_Proc are read with no IsColumnNull guard.
            ' Their getters run even if the column is null, and whatever a getter yields for a
            ' null lands in the Info unchanged.
            __Info.Empresa_proc = Me.Empresa_proc
            __Info.Obra_Proc = Me.Obra_Proc
            __Info.Num_Proc = Me.Num_Proc
            __Info.NumParc_Proc = Me.NumParc_Proc
            ' Each remaining column follows the same pattern. A null column leaves its Info member
            ' unassigned, and the typed getter is reached only once the column is known to be
            ' non-null. The string passed to IsColumnNull must match the column name exactly,
            ' including case, as listed in Parc_ProcColumnNames.
            If Not IsColumnNull("DtVencParc_Proc") Then
                __Info.DtVencParc_Proc = Me.DtVencParc_Proc
            End If
            If Not IsColumnNull("DtPagParc_Proc") Then
                __Info.DtPagParc_Proc = Me.DtPagParc_Proc
            End If
            If Not IsColumnNull("ValorParc_Proc") Then
                __Info.ValorParc_Proc = Me.ValorParc_Proc
            End If
            If Not IsColumnNull("ProvParc_Proc") Then
                __Info.ProvParc_Proc = Me.ProvParc_Proc
            End If
            If Not IsColumnNull("VlDocFisc_Proc") Then
                __Info.VlDocFisc_Proc = Me.VlDocFisc_Proc
            End If
            If Not IsColumnNull("StatusParc_proc") Then
                __Info.StatusParc_proc = Me.StatusParc_proc
            End If
            If Not IsColumnNull("BanContParc_proc") Then
                __Info.BanContParc_proc = Me.BanContParc_proc
            End If
            If Not IsColumnNull("Conta_Proc") Then
                __Info.Conta_Proc = Me.Conta_Proc
            End If
            If Not IsColumnNull("TipopagParc_proc") Then
                __Info.TipopagParc_proc = Me.TipopagParc_proc
            End If
            If Not IsColumnNull("PrioParc_Proc") Then
                __Info.PrioParc_Proc = Me.PrioParc_Proc
            End If
            ' The UsrConf and later DataConf columns are copied independently. A row can give the
            ' Info a user for a confirmation while its matching date stays at the default if only
            ' one of the two columns is null.
            If Not IsColumnNull("UsrConfDt_Proc") Then
                __Info.UsrConfDt_Proc = Me.UsrConfDt_Proc
            End If
            If Not IsColumnNull("UsrConfVl_Proc") Then
                __Info.UsrConfVl_Proc = Me.UsrConfVl_Proc
            End If
            If Not IsColumnNull("UsrConfQdade_Proc") Then
                __Info.UsrConfQdade_Proc = Me.UsrConfQdade_Proc
            End If
            If Not IsColumnNull("UsrConfEmiss_Proc") Then
                __Info.UsrConfEmiss_Proc = Me.UsrConfEmiss_Proc
            End If
            If Not IsColumnNull("Conf_Proc") Then
                __Info.Conf_Proc = Me.Conf_Proc
            End If
            If Not IsColumnNull("ConfEmissao_Proc") Then
                __Info.ConfEmissao_Proc = Me.ConfEmissao_Proc
            End If
            If Not IsColumnNull("TipoChq_Proc") Then
                __Info.TipoChq_Proc = Me.TipoChq_Proc
            End If
            If Not IsColumnNull("ChqNome_Proc") Then
                __Info.ChqNome_Proc = Me.ChqNome_Proc
            End If
            If Not IsColumnNull("AcrescParc_Proc") Then
                __Info.AcrescParc_Proc = Me.AcrescParc_Proc
            End If
            If Not IsColumnNull("DescParc_Proc") Then
                __Info.DescParc_Proc = Me.DescParc_Proc
            End If
            ' DocEntreg_Proc sits among the guarded columns but is read without a guard, like the
            ' four leading columns. Wrapping it in IsColumnNull would change what a null row
            ' produces, from the getter's value to the Info's default.
            __Info.DocEntreg_Proc = Me.DocEntreg_Proc
            If Not IsColumnNull("DataConfDt_Proc") Then
                __Info.DataConfDt_Proc = Me.DataConfDt_Proc
            End If
            If Not IsColumnNull("DataConfVl_Proc") Then
                __Info.DataConfVl_Proc = Me.DataConfVl_Proc
            End If
            If Not IsColumnNull("DataConfQdade_Proc") Then
                __Info.DataConfQdade_Proc = Me.DataConfQdade_Proc
            End If
            If Not IsColumnNull("CodigoBarra_Proc") Then
                __Info.CodigoBarra_Proc = Me.CodigoBarra_Proc
            End If
            If Not IsColumnNull("StatusBoleto_Proc") Then
                __Info.StatusBoleto_Proc = Me.StatusBoleto_Proc
            End If
            If Not IsColumnNull("Grupo_Proc") Then
                __Info.Grupo_Proc = Me.Grupo_Proc
            End If
            If Not IsColumnNull("DocFiscal_Proc") Then
                __Info.DocFiscal_Proc = Me.DocFiscal_Proc
            End If
            If Not IsColumnNull("ObsPag_Proc") Then
                __Info.ObsPag_Proc = Me.ObsPag_Proc
            End If
            If Not IsColumnNull("ObsEntreg_Proc") Then
                __Info.ObsEntreg_Proc = Me.ObsEntreg_Proc
            End If
            If Not IsColumnNull("DtDocFisc_Proc") Then
                __Info.DtDocFisc_Proc = Me.DtDocFisc_Proc
            End If
            If Not IsColumnNull("DtEnvio_Proc") Then
                __Info.DtEnvio_Proc = Me.DtEnvio_Proc
            End If
            If Not IsColumnNull("AgCedente_Proc") Then
                __Info.AgCedente_Proc = Me.AgCedente_Proc
            End If
            If Not IsColumnNull("CodigoCedente_Proc") Then
                __Info.CodigoCedente_Proc = Me.CodigoCedente_Proc
            End If
            If Not IsColumnNull("NossoNumero_Proc") Then
                __Info.NossoNumero_Proc = Me.NossoNumero_Proc
            End If
            If Not IsColumnNull("ObraFisc_Proc") Then
                __Info.ObraFisc_Proc = Me.ObraFisc_Proc
            End If
            If Not IsColumnNull("EndEntr_Proc") Then
                __Info.EndEntr_Proc = Me.EndEntr_Proc
            End If
            If Not IsColumnNull("EndPag_Proc") Then
                __Info.EndPag_Proc = Me.EndPag_Proc
            End If
            If Not IsColumnNull("NumReg_Proc") Then
                __Info.NumReg_Proc = Me.NumReg_Proc
            End If
            If Not IsColumnNull("HistLanc_Proc") Then
                __Info.HistLanc_Proc = Me.HistLanc_Proc
            End If
            If Not IsColumnNull("CategMovFin_Proc") Then
                __Info.CategMovFin_Proc = Me.CategMovFin_Proc
            End If
            If Not IsColumnNull("HistLancPago_Proc") Then
                __Info.HistLancPago_Proc = Me.HistLancPago_Proc
            End If
            If Not IsColumnNull("ConvenioConta_Proc") Then
                __Info.ConvenioConta_Proc = Me.ConvenioConta_Proc
            End If
            If Not IsColumnNull("DataAprovEmissao_proc") Then
                __Info.DataAprovEmissao_proc = Me.DataAprovEmissao_proc
            End If
            If Not IsColumnNull("UsrAprovEmissao_proc") Then
                __Info.UsrAprovEmissao_proc = Me.UsrAprovEmissao_proc
            End If
            If Not IsColumnNull("DataInicioCorrecao_Proc") Then
                __Info.DataInicioCorrecao_Proc = Me.DataInicioCorrecao_Proc
            End If
            If Not IsColumnNull("IndiceReajuste_proc") Then
                __Info.IndiceReajuste_proc = Me.IndiceReajuste_proc
            End If
            ' This column is declared as Bit in Parameters below. A null here leaves the Info's
            ' member at its default rather than setting it to either bit value.
            If Not IsColumnNull("EnviadoComoRiscoSacado_proc") Then
                __Info.EnviadoComoRiscoSacado_proc = Me.EnviadoComoRiscoSacado_proc
            End If
            If Not IsColumnNull("CodPesNovoBeneficiario_proc") Then
                __Info.CodPesNovoBeneficiario_proc = Me.CodPesNovoBeneficiario_proc
            End If
            If Not IsColumnNull("PixCopiaCola_Proc") Then
                __Info.PixCopiaCola_Proc = Me.PixCopiaCola_Proc
            End If
            ' Adding a column to the table means adding a guarded copy here and a matching
            ' property in Parameters. Nothing ties the two lists together, so one can drift from
            ' the other without any error.
            If Not IsColumnNull("PixTxid_Proc") Then
                __Info.PixTxid_Proc = Me.PixTxid_Proc
            End If
        End If

        ' This is returned whether or not a row was copied, so the result is never Nothing.
        ' Callers cannot use Nothing to detect a missing row.
        Return __Info

    End Function

    ''' <summary>
    ''' ComVisible(False) keeps this nested class out of the COM type information for the assembly.
    ''' It has no effect on how the class behaves when called from .NET code.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Each property has no backing field, so every read calls CriaADODBAParameter again. The
        ''' name string copies the property name exactly, with "@" in front. The third argument is a
        ''' size, which these definitions set to 0 for every fixed-length type.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_proc() As UAUADODB.Parameter
            Get
                ' SmallInt holds -32768 to 32767. Empresa_proc, NumParc_Proc, BanContParc_proc and
                ' NumReg_Proc all share that range.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_proc", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_Proc() As UAUADODB.Parameter
            Get
                ' VarChar parameters carry the column's character length as the size, here 5.
                ' Conf_Proc, ObraFisc_Proc, CategMovFin_Proc and IndiceReajuste_proc also use 5,
                ' so widening a column in the database needs the matching number changed here.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_Proc", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property Num_Proc() As UAUADODB.Parameter
            Get
                ' Num_Proc is Int, while the other key-like numbers are SmallInt. For example,
                ' 40000 fits here but exceeds the SmallInt range used by Empresa_proc and
                ' NumParc_Proc.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Proc", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumParc_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumParc_Proc", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DtVencParc_Proc() As UAUADODB.Parameter
            Get
                ' DateTime is passed with size 0, the same as the other fixed-length types. All
                ' the date columns in this class use this form.
                Return UAUADODBUtil.CriaADODBAParameter("@DtVencParc_Proc", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DtPagParc_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtPagParc_Proc", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValorParc_Proc() As UAUADODB.Parameter
            Get
                ' ValorParc_Proc, VlDocFisc_Proc, AcrescParc_Proc and DescParc_Proc use a
                ' different overload, which takes the ADO DataTypeEnum value adDouble instead of a
                ' SqlDbType, plus the two numbers 18 and 6. These four are written alike, so a
                ' change to one usually belongs in all four.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorParc_Proc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property ProvParc_Proc() As UAUADODB.Parameter
            Get
                ' TinyInt holds 0 to 255 with no negatives, so 256 or -1 does not fit. This bounds
                ' ProvParc_Proc, StatusParc_proc, PrioParc_Proc, ConfEmissao_Proc, DocEntreg_Proc
                ' and StatusBoleto_Proc.
                Return UAUADODBUtil.CriaADODBAParameter("@ProvParc_Proc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property VlDocFisc_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VlDocFisc_Proc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        ''' <summary>
        ''' The name keeps the lowercase "proc" ending of the property, as do the other entries
        ''' spelled that way. Each parameter name must stay identical to the column spelling used in
        ''' GetInfoData.
        ''' </summary>
        Public Shared ReadOnly Property StatusParc_proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@StatusParc_proc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property BanContParc_proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BanContParc_proc", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Conta_Proc() As UAUADODB.Parameter
            Get
                ' Conta_Proc, TipoChq_Proc and DocFiscal_Proc share a width of 20, and
                ' TipopagParc_proc is narrower at 15. A longer value than the declared size does
                ' not fit the column.
                Return UAUADODBUtil.CriaADODBAParameter("@Conta_Proc", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property TipopagParc_proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipopagParc_proc", SqlDbType.VarChar, 15)
            End Get
        End Property
        Public Shared ReadOnly Property PrioParc_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PrioParc_Proc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrConfDt_Proc() As UAUADODB.Parameter
            Get
                ' Five user columns use VarChar 8: UsrConfDt_Proc, UsrConfVl_Proc,
                ' UsrConfQdade_Proc, UsrConfEmiss_Proc and UsrAprovEmissao_proc. A user value
                ' longer than 8 characters does not fit the column.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrConfDt_Proc", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property UsrConfVl_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrConfVl_Proc", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property UsrConfQdade_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrConfQdade_Proc", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property UsrConfEmiss_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrConfEmiss_Proc", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property Conf_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Conf_Proc", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property ConfEmissao_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ConfEmissao_Proc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoChq_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoChq_Proc", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property ChqNome_Proc() As UAUADODB.Parameter
            Get
                ' ChqNome_Proc, EndEntr_Proc and EndPag_Proc all use 150 as their size.
                Return UAUADODBUtil.CriaADODBAParameter("@ChqNome_Proc", SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property AcrescParc_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AcrescParc_Proc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property DescParc_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DescParc_Proc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property DocEntreg_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DocEntreg_Proc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataConfDt_Proc() As UAUADODB.Parameter
            Get
                ' The three DataConf columns are DateTime, matching the guarded date copies in
                ' GetInfoData.
                Return UAUADODBUtil.CriaADODBAParameter("@DataConfDt_Proc", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataConfVl_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataConfVl_Proc", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataConfQdade_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataConfQdade_Proc", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodigoBarra_Proc() As UAUADODB.Parameter
            Get
                ' CodigoBarra_Proc is sized at 54 characters. A value of up to 54 characters fits
                ' the column.
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoBarra_Proc", SqlDbType.VarChar, 54)
            End Get
        End Property
        Public Shared ReadOnly Property StatusBoleto_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@StatusBoleto_Proc", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Grupo_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Grupo_Proc", SqlDbType.VarChar, 3)
            End Get
        End Property
        Public Shared ReadOnly Property DocFiscal_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DocFiscal_Proc", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property ObsPag_Proc() As UAUADODB.Parameter
            Get
                ' ObsPag_Proc and ObsEntreg_Proc both allow 400 characters. They are the widest
                ' columns after the two HistLanc entries.
                Return UAUADODBUtil.CriaADODBAParameter("@ObsPag_Proc", SqlDbType.VarChar, 400)
            End Get
        End Property
        Public Shared ReadOnly Property ObsEntreg_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObsEntreg_Proc", SqlDbType.VarChar, 400)
            End Get
        End Property
        Public Shared ReadOnly Property DtDocFisc_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtDocFisc_Proc", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DtEnvio_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtEnvio_Proc", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AgCedente_Proc() As UAUADODB.Parameter
            Get
                ' AgCedente_Proc, CodigoCedente_Proc and NossoNumero_Proc are each 30 characters
                ' wide.
                Return UAUADODBUtil.CriaADODBAParameter("@AgCedente_Proc", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property CodigoCedente_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoCedente_Proc", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property NossoNumero_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NossoNumero_Proc", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property ObraFisc_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraFisc_Proc", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property EndEntr_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EndEntr_Proc", SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property EndPag_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EndPag_Proc", SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property NumReg_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumReg_Proc", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property HistLanc_Proc() As UAUADODB.Parameter
            Get
                ' HistLanc_Proc and HistLancPago_Proc are the widest parameters here, at 500
                ' characters each.
                Return UAUADODBUtil.CriaADODBAParameter("@HistLanc_Proc", SqlDbType.VarChar, 500)
            End Get
        End Property
        Public Shared ReadOnly Property CategMovFin_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CategMovFin_Proc", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property HistLancPago_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@HistLancPago_Proc", SqlDbType.VarChar, 500)
            End Get
        End Property
        Public Shared ReadOnly Property ConvenioConta_Proc() As UAUADODB.Parameter
            Get
                ' ConvenioConta_Proc is 25 characters wide, which sits between the 20-wide and
                ' 30-wide groups above.
                Return UAUADODBUtil.CriaADODBAParameter("@ConvenioConta_Proc", SqlDbType.VarChar, 25)
            End Get
        End Property
        Public Shared ReadOnly Property DataAprovEmissao_proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAprovEmissao_proc", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrAprovEmissao_proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAprovEmissao_proc", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataInicioCorrecao_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicioCorrecao_Proc", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property IndiceReajuste_proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IndiceReajuste_proc", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property EnviadoComoRiscoSacado_proc() As UAUADODB.Parameter
            Get
                ' Bit is fixed-length, so its size is 0 like the numeric and date types.
                Return UAUADODBUtil.CriaADODBAParameter("@EnviadoComoRiscoSacado_proc", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodPesNovoBeneficiario_proc() As UAUADODB.Parameter
            Get
                ' CodPesNovoBeneficiario_proc is Int, the same type as Num_Proc, rather than
                ' SmallInt.
                Return UAUADODBUtil.CriaADODBAParameter("@CodPesNovoBeneficiario_proc", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PixCopiaCola_Proc() As UAUADODB.Parameter
            Get
                ' PixCopiaCola_Proc takes up to 256 characters, and PixTxid_Proc below takes up to
                ' 36. Both follow the same name-and-size pattern as the other VarChar entries.
                Return UAUADODBUtil.CriaADODBAParameter("@PixCopiaCola_Proc", SqlDbType.VarChar, 256)
            End Get
        End Property
        Public Shared ReadOnly Property PixTxid_Proc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PixTxid_Proc", SqlDbType.VarChar, 36)
            End Get
        End Property
    End Class
End Class
