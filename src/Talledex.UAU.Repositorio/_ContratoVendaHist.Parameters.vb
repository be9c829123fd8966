' Builds one ADO parameter for each column the entity's AddNew and GetInfoData copy. Each
' parameter is exposed as a shared read-only property on a nested class. Each parameter is named
' after its column with an "@" prefix, and its SqlDbType matches the .NET type the entity declares
' for that column: SmallInt for Int16, Int for Int32, TinyInt for Byte, Bit for Boolean, DateTime
' for DateTime and VarChar for String. The class holds no fields or state, so every read of a
' property calls UAUADODBUtil.CriaADODBAParameter again rather than returning a stored instance.
Option Explicit On
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ContratoVendaHist

    ''' <summary>
    ''' ComVisible(False) keeps this nested class out of COM type-library export, even though the
    ''' assembly works with the UAUADODB types.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters
        ''' <summary>
        ''' Empresa_conv, Obra_conv, NumContrato_conv and NumHist_conv are the four values that both
        ''' Delete overloads copy into the info object passed to FindByPrimaryKey. Keep these four
        ''' parameters in step with that key.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_conv() As UAUADODB.Parameter
            Get
                ' In VB, assigning to the property's own name inside Get sets the value the getter
                ' returns; it is not a recursive call. SmallInt matches the Int16 type of the
                ' entity's Empresa_conv.
                Empresa_conv = UAUADODBUtil.CriaADODBAParameter("@Empresa_conv", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_conv() As UAUADODB.Parameter
            Get
                ' VarChar parameters pass a nonzero third argument, such as 5 here, 8 for
                ' UsrCad_conv and 500 for Objeto_conv. Numeric, date and bit parameters pass 0.
                Obra_conv = UAUADODBUtil.CriaADODBAParameter("@Obra_conv", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumContrato_conv() As UAUADODB.Parameter
            Get
                ' Int is paired with the Int32 type of NumContrato_conv, and the same pairing is
                ' used for NumHist_conv, CodCli_conv, NumCm_conv and CodPesProp_Conv.
                NumContrato_conv = UAUADODBUtil.CriaADODBAParameter("@NumContrato_conv", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumHist_conv() As UAUADODB.Parameter
            Get
                NumHist_conv = UAUADODBUtil.CriaADODBAParameter("@NumHist_conv", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_conv() As UAUADODB.Parameter
            Get
                UsrCad_conv = UAUADODBUtil.CriaADODBAParameter("@UsrCad_conv", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property CodCli_conv() As UAUADODB.Parameter
            Get
                CodCli_conv = UAUADODBUtil.CriaADODBAParameter("@CodCli_conv", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_conv() As UAUADODB.Parameter
            Get
                ' DataCad_conv, DataInicio_conv and DataFim_conv are copied by AddNew without a
                ' null check. DataAssinatura_conv through DataPrestConta_conv go through
                ' IsColumnNull first. All of them use the same DateTime parameter with a third
                ' argument of 0.
                DataCad_conv = UAUADODBUtil.CriaADODBAParameter("@DataCad_conv", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataInicio_conv() As UAUADODB.Parameter
            Get
                DataInicio_conv = UAUADODBUtil.CriaADODBAParameter("@DataInicio_conv", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataFim_conv() As UAUADODB.Parameter
            Get
                DataFim_conv = UAUADODBUtil.CriaADODBAParameter("@DataFim_conv", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodTipoCon_conv() As UAUADODB.Parameter
            Get
                CodTipoCon_conv = UAUADODBUtil.CriaADODBAParameter("@CodTipoCon_conv", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property CodTipoEst_conv() As UAUADODB.Parameter
            Get
                CodTipoEst_conv = UAUADODBUtil.CriaADODBAParameter("@CodTipoEst_conv", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property Anexos_conv() As UAUADODB.Parameter
            Get
                ' Anexos_conv is one of the columns AddNew may set to null via SetColumnNull. The
                ' parameter is built the same way as a column that is always copied, so whether a
                ' value is null is decided by the caller, not here.
                Anexos_conv = UAUADODBUtil.CriaADODBAParameter("@Anexos_conv", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Status_conv() As UAUADODB.Parameter
            Get
                ' Status_conv and Situacao_conv are Byte on the entity and are copied without a
                ' null check, so TinyInt here matches that Byte type.
                Status_conv = UAUADODBUtil.CriaADODBAParameter("@Status_conv", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Objeto_conv() As UAUADODB.Parameter
            Get
                ' Objeto_conv and Obs_conv share the largest third argument in this class, 500.
                ' Text written through these parameters that is longer than that would exceed the
                ' size passed to CriaADODBAParameter.
                Objeto_conv = UAUADODBUtil.CriaADODBAParameter("@Objeto_conv", SqlDbType.VarChar, 500)
            End Get
        End Property
        Public Shared ReadOnly Property Obs_conv() As UAUADODB.Parameter
            Get
                Obs_conv = UAUADODBUtil.CriaADODBAParameter("@Obs_conv", SqlDbType.VarChar, 500)
            End Get
        End Property
        Public Shared ReadOnly Property EnderEntrega_conv() As UAUADODB.Parameter
            Get
                EnderEntrega_conv = UAUADODBUtil.CriaADODBAParameter("@EnderEntrega_conv", SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property SetorEntrega_conv() As UAUADODB.Parameter
            Get
                SetorEntrega_conv = UAUADODBUtil.CriaADODBAParameter("@SetorEntrega_conv", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property CidadeEntrega_conv() As UAUADODB.Parameter
            Get
                CidadeEntrega_conv = UAUADODBUtil.CriaADODBAParameter("@CidadeEntrega_conv", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property UfEntrega_conv() As UAUADODB.Parameter
            Get
                ' UfEntrega_conv passes 5 and CepEntrega_conv passes 8, the same sizes used for
                ' Obra_conv and UsrCad_conv.
                UfEntrega_conv = UAUADODBUtil.CriaADODBAParameter("@UfEntrega_conv", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property CepEntrega_conv() As UAUADODB.Parameter
            Get
                CepEntrega_conv = UAUADODBUtil.CriaADODBAParameter("@CepEntrega_conv", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property ReferEntrega_conv() As UAUADODB.Parameter
            Get
                ReferEntrega_conv = UAUADODBUtil.CriaADODBAParameter("@ReferEntrega_conv", SqlDbType.VarChar, 80)
            End Get
        End Property
        Public Shared ReadOnly Property Situacao_conv() As UAUADODB.Parameter
            Get
                Situacao_conv = UAUADODBUtil.CriaADODBAParameter("@Situacao_conv", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataAssinatura_conv() As UAUADODB.Parameter
            Get
                DataAssinatura_conv = UAUADODBUtil.CriaADODBAParameter("@DataAssinatura_conv", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataVencimento_conv() As UAUADODB.Parameter
            Get
                DataVencimento_conv = UAUADODBUtil.CriaADODBAParameter("@DataVencimento_conv", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataIniObra_conv() As UAUADODB.Parameter
            Get
                DataIniObra_conv = UAUADODBUtil.CriaADODBAParameter("@DataIniObra_conv", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataPrestConta_conv() As UAUADODB.Parameter
            Get
                DataPrestConta_conv = UAUADODBUtil.CriaADODBAParameter("@DataPrestConta_conv", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property PrazoProrrog_conv() As UAUADODB.Parameter
            Get
                ' PrazoProrrog_conv is Int16 on the entity and may be null in AddNew, so it pairs
                ' SmallInt with the nullable handling done by the caller.
                PrazoProrrog_conv = UAUADODBUtil.CriaADODBAParameter("@PrazoProrrog_conv", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumCm_conv() As UAUADODB.Parameter
            Get
                NumCm_conv = UAUADODBUtil.CriaADODBAParameter("@NumCm_conv", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumContrOrgao_conv() As UAUADODB.Parameter
            Get
                NumContrOrgao_conv = UAUADODBUtil.CriaADODBAParameter("@NumContrOrgao_conv", SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property CodPesProp_Conv() As UAUADODB.Parameter
            Get
                ' The parameter name keeps the capital C of "CodPesProp_Conv", matching the string
                ' GetInfoData passes to IsColumnNull. Changing the case in one place but not the
                ' other would break that match wherever names are compared exactly.
                CodPesProp_Conv = UAUADODBUtil.CriaADODBAParameter("@CodPesProp_Conv", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property StatusPrestConta_conv() As UAUADODB.Parameter
            Get
                StatusPrestConta_conv = UAUADODBUtil.CriaADODBAParameter("@StatusPrestConta_conv", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property AdmCarteira_conv() As UAUADODB.Parameter
            Get
                ' AdmCarteira_conv and OcultarCustasAdm_conv are the only Boolean columns on the
                ' entity, and the only parameters here that use Bit.
                AdmCarteira_conv = UAUADODBUtil.CriaADODBAParameter("@AdmCarteira_conv", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property OcultarCustasAdm_conv() As UAUADODB.Parameter
            Get
                OcultarCustasAdm_conv = UAUADODBUtil.CriaADODBAParameter("@OcultarCustasAdm_conv", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UtilizarCodServicoFiscal_conv() As UAUADODB.Parameter
            Get
                ' UtilizarCodServicoFiscal_conv and MunicipioPorAcomp_conv are Byte on the entity
                ' and are copied without a null check, so they use TinyInt, not Bit.
                UtilizarCodServicoFiscal_conv = UAUADODBUtil.CriaADODBAParameter("@UtilizarCodServicoFiscal_conv", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property MunicipioPorAcomp_conv() As UAUADODB.Parameter
            Get
                ' Every getter follows the same pattern, so a new column needs a property here
                ' with its "@" name, its SqlDbType and its third argument, matching the entity
                ' property and the copy steps in AddNew and GetInfoData.
                MunicipioPorAcomp_conv = UAUADODBUtil.CriaADODBAParameter("@MunicipioPorAcomp_conv", SqlDbType.TinyInt, 0)
            End Get
        End Property
    End Class

End Class
