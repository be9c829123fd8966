' Supplies the column names and parameter shapes for the _cspc columns of a data entity.
' Parameters builds a new ADO Parameter on each read, named "@" plus the column name and given a
' fixed type and size. ColumnNames holds each column name as a constant, and
' ConfigSPEDPisCofinsColumnNames returns those same constants as instance properties for COM
' clients. The private MyFields class keeps one Field holder per column for the enclosing entity,
' which is MustInherit and so is only ever created through a derived class. Defining the PocketPC
' compile constant drops both Option Explicit On and the COM class from the build.
#If Not PocketPC Then
Option Explicit On
#End If

Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ConfigSPEDPisCofins
    Inherits SqlClientEntity

    Partial Public Class Parameters

        ''' <summary>
        ''' Each property in this class calls the factory on every read and keeps nothing. A caller
        ''' that needs the same parameter twice should hold on to the returned object. The name is
        ''' "@" followed by the matching ColumnNames value, so renaming one without the other breaks
        ''' the pairing between parameter and column.
        ''' </summary>
        Public Overloads Shared ReadOnly Property PossuiParceiro_cspc() As Parameter
            Get
                ' Bit, TinyInt and DateTime have fixed storage, so the size argument is 0 here and
                ' in every other fixed-size parameter in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@PossuiParceiro_cspc", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property


        ''' <summary>
        ''' Like PossuiParceiro_cspc this is a Bit with size 0, so a Boolean value travels as 1 for
        ''' True and 0 for False.
        ''' </summary>
        Public Overloads Shared ReadOnly Property ParticipaReceita_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ParticipaReceita_cspc", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property


        Public Overloads Shared ReadOnly Property ParticipaDespesa_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ParticipaDespesa_cspc", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property


        ''' <summary>
        ''' Worked example, read as precision 18 and scale 15: 12.5 is held as 12.500000000000000
        ''' and uses all fifteen fractional digits. A value with a sixteenth fractional digit cannot
        ''' be kept exactly.
        ''' </summary>
        Public Overloads Shared ReadOnly Property PorcParceria_cspc() As Parameter
            Get
                ' Decimal parameters use the ADO type enum instead of SqlDbType and pass two
                ' numbers. If 18 and 15 are precision and scale, only three digits remain before
                ' the point: 100.5 fits, 1000 does not.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcParceria_cspc", DataTypeEnum.adDecimal, 18, 15)
            End Get
        End Property


        ''' <summary>
        ''' Same Bit shape as the flags above. A null value assigned by the caller is a separate
        ''' state from False and reaches the column as null, not as 0.
        ''' </summary>
        Public Overloads Shared ReadOnly Property GerarReceitaFutura_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@GerarReceitaFutura_cspc", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property


        ''' <summary>
        ''' The factory only declares the type and assigns no value, so nothing here rejects 300 or
        ''' -1. Check the range before assigning a value.
        ''' </summary>
        Public Overloads Shared ReadOnly Property ApuracaoReceitaBruta_cspc() As Parameter
            Get
                ' TinyInt holds 0 to 255, so a value outside that range cannot be sent through
                ' this parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@ApuracaoReceitaBruta_cspc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property


        ''' <summary>
        ''' The width counts characters, so "12345" and "123456" fit and a seventh character does
        ''' not.
        ''' </summary>
        Public Overloads Shared ReadOnly Property CodigoReceita_cspc() As Parameter
            Get
                ' Six characters is the declared width. Keep it equal to the column width if the
                ' column changes.
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoReceita_cspc", System.Data.SqlDbType.VarChar, 6)
            End Get
        End Property


        Public Overloads Shared ReadOnly Property AtivoInat_cspc() As Parameter
            Get
                ' Also TinyInt, so the same 0 to 255 range applies.
                Return UAUADODBUtil.CriaADODBAParameter("@AtivoInat_cspc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property


        ''' <summary>
        ''' SQL Server datetime stores time in steps of about 3.33 milliseconds, so 10:00:00.001 is
        ''' stored as 10:00:00.000. A value read back may not equal the DateTime that was sent.
        ''' </summary>
        Public Overloads Shared ReadOnly Property DataCad_cspc() As Parameter
            Get
                ' SQL Server datetime does not reach back to year 1, so DateTime.MinValue is out
                ' of range here. An empty date has to go as a null value instead.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cspc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property


        ''' <summary>
        ''' Eight characters is the declared width. This is text while DataCad_cspc is a date, so
        ''' the two creation columns use different parameter shapes and need different checks.
        ''' </summary>
        Public Overloads Shared ReadOnly Property UsrCad_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cspc", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property


        ''' <summary>
        ''' A value kept here cannot exceed 255, so 256 overflows TinyInt in the same way as for
        ''' AtivoInat_cspc.
        ''' </summary>
        Public Overloads Shared ReadOnly Property Anexos_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_cspc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property


        Public Overloads Shared ReadOnly Property PeriodoApuracao_cspc() As Parameter
            Get
                ' TinyInt again, so values are limited to 0 to 255.
                Return UAUADODBUtil.CriaADODBAParameter("@PeriodoApuracao_cspc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property


        Public Overloads Shared ReadOnly Property PercentualCisao_cspc() As Parameter
            Get
                ' Same 18 and 15 pair as the other percentage parameters, so the same three-digit
                ' integer part applies.
                Return UAUADODBUtil.CriaADODBAParameter("@PercentualCisao_cspc", DataTypeEnum.adDecimal, 18, 15)
            End Get
        End Property


        ''' <summary>
        ''' The millisecond rounding described for DataCad_cspc also applies here.
        ''' </summary>
        Public Overloads Shared ReadOnly Property DataSituacaoEspecial_cspc() As Parameter
            Get
                ' Same datetime range limit as DataCad_cspc.
                Return UAUADODBUtil.CriaADODBAParameter("@DataSituacaoEspecial_cspc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property


        Public Overloads Shared ReadOnly Property EstimativaLucroRealAnual_cspc() As Parameter
            Get
                ' Declared as text of up to 12 characters, not as a number. Any numeric formatting
                ' happens before the value reaches this parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@EstimativaLucroRealAnual_cspc", System.Data.SqlDbType.VarChar, 12)
            End Get
        End Property


        ''' <summary>
        ''' The IRPJ and CSLL rates below use the same 18 and 15 pair. A rate of 15 and a rate of
        ''' 0.15 both fit, so the parameter does not settle whether a rate is stored as a whole
        ''' percentage or as a fraction. That choice rests with the callers.
        ''' </summary>
        Public Overloads Shared ReadOnly Property PorcAliqIRPJ_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcAliqIRPJ_cspc", DataTypeEnum.adDecimal, 18, 15)
            End Get
        End Property


        ''' <summary>
        ''' Same shape as PorcAliqIRPJ_cspc. Only the name string differs.
        ''' </summary>
        Public Overloads Shared ReadOnly Property PorcAliqCSLL_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcAliqCSLL_cspc", DataTypeEnum.adDecimal, 18, 15)
            End Get
        End Property


        Public Overloads Shared ReadOnly Property ValLimiteAdicIRPJ_cspc() As Parameter
            Get
                ' This one passes 6 where the rates pass 15. Read as precision 18 and scale 6, it
                ' leaves twelve integer digits, so the largest value is 999999999999.999999. The
                ' 18 and 15 rates stop below 1000.
                Return UAUADODBUtil.CriaADODBAParameter("@ValLimiteAdicIRPJ_cspc", DataTypeEnum.adDecimal, 18, 6)
            End Get
        End Property


        ''' <summary>
        ''' This one returns to scale 15 after ValLimiteAdicIRPJ_cspc used scale 6. A limit such as
        ''' 240000 fits the parameter above but not this one, because here the integer part stops at
        ''' three digits.
        ''' </summary>
        Public Overloads Shared ReadOnly Property PorcAliqAdicIRPJ_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcAliqAdicIRPJ_cspc", DataTypeEnum.adDecimal, 18, 15)
            End Get
        End Property


        Public Overloads Shared ReadOnly Property CodigoCmf_cspc() As Parameter
            Get
                ' Five characters is the declared width.
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoCmf_cspc", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property


        ''' <summary>
        ''' Padrao_cspc is another Bit with size 0, built the same way as the flags near the top of
        ''' the class.
        ''' </summary>
        Public Overloads Shared ReadOnly Property Padrao_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Padrao_cspc", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property


        Public Overloads Shared ReadOnly Property CapIRRFRetido_cspc() As Parameter
            Get
                ' All Cap parameters share width 30. If one column is widened, change its
                ' parameter to match.
                Return UAUADODBUtil.CriaADODBAParameter("@CapIRRFRetido_cspc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property


        ''' <summary>
        ''' Same 30-character text shape as CapIRRFRetido_cspc.
        ''' </summary>
        Public Overloads Shared ReadOnly Property CapIRPJTotal_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapIRPJTotal_cspc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property


        Public Overloads Shared ReadOnly Property CapIRPJCredito_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapIRPJCredito_cspc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property


        ''' <summary>
        ''' The three CSLL Cap parameters mirror the three IRPJ ones above in naming and width. All
        ''' six are VarChar 30, so a 31-character value fits none of them.
        ''' </summary>
        Public Overloads Shared ReadOnly Property CapCSLLRetida_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapCSLLRetida_cspc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property


        Public Overloads Shared ReadOnly Property CapCSLLTotal_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapCSLLTotal_cspc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property


        ''' <summary>
        ''' Last factory in the class. Its name is "@" plus ColumnNames.CapCSLLCredito_cspc, which
        ''' keeps the order of the parameter list equal to the order of the constant list.
        ''' </summary>
        Public Overloads Shared ReadOnly Property CapCSLLCredito_cspc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapCSLLCredito_cspc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property


    End Class

    ''' <summary>
    ''' Hidden from COM because COM clients cannot read shared constants.
    ''' ConfigSPEDPisCofinsColumnNames exposes the same values as instance properties. Each value
    ''' equals its member name and is used as the literal column name, so changing a value changes
    ''' the column every caller refers to.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' These are Const values, so compiled code in other assemblies keeps its own copy of each
        ''' string. After a value changes, callers outside this assembly see the new name only once
        ''' they are rebuilt.
        ''' </summary>
        Public Const Num_cspc As String = "Num_cspc"
        Public Const Descricao_cspc As String = "Descricao_cspc"
        Public Const EmpresaEscr_cspc As String = "EmpresaEscr_cspc"
        Public Const Tributacao_cspc As String = "Tributacao_cspc"
        Public Const Escrituracao_cspc As String = "Escrituracao_cspc"
        Public Const BuscarReceita_cspc As String = "BuscarReceita_cspc"
        Public Const AtividadePreponderante_cspc As String = "AtividadePreponderante_cspc"
        Public Const IncidenciaTributaria_cspc As String = "IncidenciaTributaria_cspc"
        Public Const IndicadorSituacao_cspc As String = "IndicadorSituacao_cspc"
        Public Const ApropriacaoCreditos_cspc As String = "ApropriacaoCreditos_cspc"
        Public Const NaturezaJuridica_cspc As String = "NaturezaJuridica_cspc"
        Public Const TipoContribuicao_cspc As String = "TipoContribuicao_cspc"
        ''' <summary>
        ''' The constants from here down are the ones with a matching factory in Parameters, listed
        ''' in the same order. Renaming one means editing the "@" literal in that factory as well.
        ''' </summary>
        Public Const PossuiParceiro_cspc As String = "PossuiParceiro_cspc"
        Public Const ParticipaReceita_cspc As String = "ParticipaReceita_cspc"
        Public Const ParticipaDespesa_cspc As String = "ParticipaDespesa_cspc"
        Public Const PorcParceria_cspc As String = "PorcParceria_cspc"
        Public Const GerarReceitaFutura_cspc As String = "GerarReceitaFutura_cspc"
        Public Const ApuracaoReceitaBruta_cspc As String = "ApuracaoReceitaBruta_cspc"
        Public Const CodigoReceita_cspc As String = "CodigoReceita_cspc"
        Public Const AtivoInat_cspc As String = "AtivoInat_cspc"
        Public Const DataCad_cspc As String = "DataCad_cspc"
        Public Const UsrCad_cspc As String = "UsrCad_cspc"
        Public Const Anexos_cspc As String = "Anexos_cspc"
        Public Const PeriodoApuracao_cspc As String = "PeriodoApuracao_cspc"
        Public Const PercentualCisao_cspc As String = "PercentualCisao_cspc"
        Public Const DataSituacaoEspecial_cspc As String = "DataSituacaoEspecial_cspc"
        Public Const EstimativaLucroRealAnual_cspc As String = "EstimativaLucroRealAnual_cspc"
        Public Const PorcAliqIRPJ_cspc As String = "PorcAliqIRPJ_cspc"
        Public Const PorcAliqCSLL_cspc As String = "PorcAliqCSLL_cspc"
        Public Const ValLimiteAdicIRPJ_cspc As String = "ValLimiteAdicIRPJ_cspc"
        Public Const PorcAliqAdicIRPJ_cspc As String = "PorcAliqAdicIRPJ_cspc"
        Public Const CodigoCmf_cspc As String = "CodigoCmf_cspc"
        Public Const Padrao_cspc As String = "Padrao_cspc"
        Public Const CapIRRFRetido_cspc As String = "CapIRRFRetido_cspc"
        Public Const CapIRPJTotal_cspc As String = "CapIRPJTotal_cspc"
        Public Const CapIRPJCredito_cspc As String = "CapIRPJCredito_cspc"
        Public Const CapCSLLRetida_cspc As String = "CapCSLLRetida_cspc"
        Public Const CapCSLLTotal_cspc As String = "CapCSLLTotal_cspc"
        ''' <summary>
        ''' This is the last of 39 constants. MyFields declares one holder for each, and
        ''' ConfigSPEDPisCofinsColumnNames declares one property for each, in the same order.
        ''' </summary>
        Public Const CapCSLLCredito_cspc As String = "CapCSLLCredito_cspc"

    End Class

#If Not PocketPC Then
    ''' <summary>
    ''' Built only when PocketPC is not defined. ComClass exposes every public member to COM, so
    ''' adding, removing or reordering properties changes the interface seen by COM clients built
    ''' against this class.
    ''' </summary>
    <ComClass()> _
    Public Class ConfigSPEDPisCofinsColumnNames

        ''' <summary>
        ''' Each property returns the matching ColumnNames constant instead of its own literal, so
        ''' the COM view and the .NET view always give the same column name.
        ''' </summary>
        Public ReadOnly Property Num_cspc() As String
            Get
                ' COM clients must create an instance to read these names because the shared
                ' constants in ColumnNames are hidden from them. The instance keeps no state, so
                ' any instance gives the same answers.
                Return ColumnNames.Num_cspc
            End Get
        End Property


        Public ReadOnly Property Descricao_cspc() As String
            Get
                Return ColumnNames.Descricao_cspc
            End Get
        End Property


        Public ReadOnly Property EmpresaEscr_cspc() As String
            Get
                Return ColumnNames.EmpresaEscr_cspc
            End Get
        End Property


        Public ReadOnly Property Tributacao_cspc() As String
            Get
                Return ColumnNames.Tributacao_cspc
            End Get
        End Property


        Public ReadOnly Property Escrituracao_cspc() As String
            Get
                Return ColumnNames.Escrituracao_cspc
            End Get
        End Property


        Public ReadOnly Property BuscarReceita_cspc() As String
            Get
                Return ColumnNames.BuscarReceita_cspc
            End Get
        End Property


        Public ReadOnly Property AtividadePreponderante_cspc() As String
            Get
                Return ColumnNames.AtividadePreponderante_cspc
            End Get
        End Property


        Public ReadOnly Property IncidenciaTributaria_cspc() As String
            Get
                Return ColumnNames.IncidenciaTributaria_cspc
            End Get
        End Property


        Public ReadOnly Property IndicadorSituacao_cspc() As String
            Get
                Return ColumnNames.IndicadorSituacao_cspc
            End Get
        End Property


        Public ReadOnly Property ApropriacaoCreditos_cspc() As String
            Get
                Return ColumnNames.ApropriacaoCreditos_cspc
            End Get
        End Property


        Public ReadOnly Property NaturezaJuridica_cspc() As String
            Get
                Return ColumnNames.NaturezaJuridica_cspc
            End Get
        End Property


        Public ReadOnly Property TipoContribuicao_cspc() As String
            Get
                Return ColumnNames.TipoContribuicao_cspc
            End Get
        End Property


        ''' <summary>
        ''' From PossuiParceiro_cspc onward these names match the 27 factories in Parameters,
        ''' without the "@" prefix those parameters carry.
        ''' </summary>
        Public ReadOnly Property PossuiParceiro_cspc() As String
            Get
                Return ColumnNames.PossuiParceiro_cspc
            End Get
        End Property


        Public ReadOnly Property ParticipaReceita_cspc() As String
            Get
                Return ColumnNames.ParticipaReceita_cspc
            End Get
        End Property


        Public ReadOnly Property ParticipaDespesa_cspc() As String
            Get
                Return ColumnNames.ParticipaDespesa_cspc
            End Get
        End Property


        Public ReadOnly Property PorcParceria_cspc() As String
            Get
                Return ColumnNames.PorcParceria_cspc
            End Get
        End Property


        Public ReadOnly Property GerarReceitaFutura_cspc() As String
            Get
                Return ColumnNames.GerarReceitaFutura_cspc
            End Get
        End Property


        Public ReadOnly Property ApuracaoReceitaBruta_cspc() As String
            Get
                Return ColumnNames.ApuracaoReceitaBruta_cspc
            End Get
        End Property


        Public ReadOnly Property CodigoReceita_cspc() As String
            Get
                Return ColumnNames.CodigoReceita_cspc
            End Get
        End Property


        Public ReadOnly Property AtivoInat_cspc() As String
            Get
                Return ColumnNames.AtivoInat_cspc
            End Get
        End Property


        ''' <summary>
        ''' Only the column name comes back. A COM client that writes SQL text with it must add the
        ''' "@" prefix itself to refer to the parameter for the same column.
        ''' </summary>
        Public ReadOnly Property DataCad_cspc() As String
            Get
                Return ColumnNames.DataCad_cspc
            End Get
        End Property


        Public ReadOnly Property UsrCad_cspc() As String
            Get
                Return ColumnNames.UsrCad_cspc
            End Get
        End Property


        Public ReadOnly Property Anexos_cspc() As String
            Get
                Return ColumnNames.Anexos_cspc
            End Get
        End Property


        Public ReadOnly Property PeriodoApuracao_cspc() As String
            Get
                Return ColumnNames.PeriodoApuracao_cspc
            End Get
        End Property


        Public ReadOnly Property PercentualCisao_cspc() As String
            Get
                Return ColumnNames.PercentualCisao_cspc
            End Get
        End Property


        Public ReadOnly Property DataSituacaoEspecial_cspc() As String
            Get
                Return ColumnNames.DataSituacaoEspecial_cspc
            End Get
        End Property


        Public ReadOnly Property EstimativaLucroRealAnual_cspc() As String
            Get
                Return ColumnNames.EstimativaLucroRealAnual_cspc
            End Get
        End Property


        Public ReadOnly Property PorcAliqIRPJ_cspc() As String
            Get
                Return ColumnNames.PorcAliqIRPJ_cspc
            End Get
        End Property


        Public ReadOnly Property PorcAliqCSLL_cspc() As String
            Get
                Return ColumnNames.PorcAliqCSLL_cspc
            End Get
        End Property


        ''' <summary>
        ''' Like every property in this class, this is read-only and has no setter, so COM clients
        ''' cannot change a column name through it.
        ''' </summary>
        Public ReadOnly Property ValLimiteAdicIRPJ_cspc() As String
            Get
                Return ColumnNames.ValLimiteAdicIRPJ_cspc
            End Get
        End Property


        Public ReadOnly Property PorcAliqAdicIRPJ_cspc() As String
            Get
                Return ColumnNames.PorcAliqAdicIRPJ_cspc
            End Get
        End Property


        Public ReadOnly Property CodigoCmf_cspc() As String
            Get
                Return ColumnNames.CodigoCmf_cspc
            End Get
        End Property


        Public ReadOnly Property Padrao_cspc() As String
            Get
                Return ColumnNames.Padrao_cspc
            End Get
        End Property


        Public ReadOnly Property CapIRRFRetido_cspc() As String
            Get
                Return ColumnNames.CapIRRFRetido_cspc
            End Get
        End Property


        Public ReadOnly Property CapIRPJTotal_cspc() As String
            Get
                Return ColumnNames.CapIRPJTotal_cspc
            End Get
        End Property


        Public ReadOnly Property CapIRPJCredito_cspc() As String
            Get
                Return ColumnNames.CapIRPJCredito_cspc
            End Get
        End Property


        Public ReadOnly Property CapCSLLRetida_cspc() As String
            Get
                Return ColumnNames.CapCSLLRetida_cspc
            End Get
        End Property


        Public ReadOnly Property CapCSLLTotal_cspc() As String
            Get
                Return ColumnNames.CapCSLLTotal_cspc
            End Get
        End Property


        Public ReadOnly Property CapCSLLCredito_cspc() As String
            Get
                ' Last of 39 properties, one per constant. A constant added to ColumnNames without
                ' a property here cannot be read by COM clients.
                Return ColumnNames.CapCSLLCredito_cspc
            End Get
        End Property

    End Class
#End If

#Region "Private Classes"

    Private Partial Class MyFields
        ''' <summary>
        ''' One Field holder per column, declared in the same order as ColumnNames.
        ''' </summary>
        Private _Num_cspc As Field
        ''' <summary>
        ''' MyFields is Private, so only code inside _ConfigSPEDPisCofins, in any of its partial
        ''' parts, can create it or read its holders. No initializer is given, so each holder keeps
        ''' its default value until its setter runs.
        ''' </summary>
        Private _Descricao_cspc As Field
        Private _EmpresaEscr_cspc As Field
        Private _Tributacao_cspc As Field
        Private _Escrituracao_cspc As Field
        Private _BuscarReceita_cspc As Field
        Private _AtividadePreponderante_cspc As Field
        Private _IncidenciaTributaria_cspc As Field
        Private _IndicadorSituacao_cspc As Field
        Private _ApropriacaoCreditos_cspc As Field
        Private _NaturezaJuridica_cspc As Field
        Private _TipoContribuicao_cspc As Field
        Private _PossuiParceiro_cspc As Field
        Private _ParticipaReceita_cspc As Field
        Private _ParticipaDespesa_cspc As Field
        Private _PorcParceria_cspc As Field
        Private _GerarReceitaFutura_cspc As Field
        Private _ApuracaoReceitaBruta_cspc As Field
        Private _CodigoReceita_cspc As Field
        ''' <summary>
        ''' _AtivoInat_cspc is held the same way as every other column. Nothing here records which
        ''' holders have been filled.
        ''' </summary>
        Private _AtivoInat_cspc As Field
        Private _DataCad_cspc As Field
        Private _UsrCad_cspc As Field
        Private _Anexos_cspc As Field
        Private _PeriodoApuracao_cspc As Field
        Private _PercentualCisao_cspc As Field
        Private _DataSituacaoEspecial_cspc As Field
        Private _EstimativaLucroRealAnual_cspc As Field
        Private _PorcAliqIRPJ_cspc As Field
        Private _PorcAliqCSLL_cspc As Field
        Private _ValLimiteAdicIRPJ_cspc As Field
        Private _PorcAliqAdicIRPJ_cspc As Field
        Private _CodigoCmf_cspc As Field
        Private _Padrao_cspc As Field
        Private _CapIRRFRetido_cspc As Field
        Private _CapIRPJTotal_cspc As Field
        Private _CapIRPJCredito_cspc As Field
        Private _CapCSLLRetida_cspc As Field
        Private _CapCSLLTotal_cspc As Field
        ''' <summary>
        ''' Thirty-nine holders in all, matching the ColumnNames constants one for one.
        ''' </summary>
        Private _CapCSLLCredito_cspc As Field

        ''' <summary>
        ''' The accessors store and return the reference as given, with no check for Nothing and no
        ''' conversion.
        ''' </summary>
        Public Property Num_cspc() As Field
            Get
                ' Before the setter has run, this returns the default left by the declaration.
                ' Callers that read early must allow for Nothing.
                Return _Num_cspc
            End Get
            Set(ByVal value As Field)
                ' Assigning replaces the stored reference without releasing or comparing the old
                ' one. The same Field can therefore sit in several holders at once.
                _Num_cspc = value
            End Set
        End Property

        Public Property Descricao_cspc() As Field
            Get
                Return _Descricao_cspc
            End Get
            Set(ByVal value As Field)
                _Descricao_cspc = value
            End Set
        End Property

        ''' <summary>
        ''' Same plain get and set pair as Num_cspc. No other holder changes when this one is
        ''' written.
        ''' </summary>
        Public Property EmpresaEscr_cspc() As Field
            Get
                Return _EmpresaEscr_cspc
            End Get
            Set(ByVal value As Field)
                _EmpresaEscr_cspc = value
            End Set
        End Property

        Public Property Tributacao_cspc() As Field
            Get
                Return _Tributacao_cspc
            End Get
            Set(ByVal value As Field)
                _Tributacao_cspc = value
            End Set
        End Property

        Public Property Escrituracao_cspc() As Field
            Get
                Return _Escrituracao_cspc
            End Get
            Set(ByVal value As Field)
                _Escrituracao_cspc = value
            End Set
        End Property

        ''' <summary>
        ''' Reading returns whatever was last assigned, even if the Field came from a different
        ''' record or command.
        ''' </summary>
        Public Property BuscarReceita_cspc() As Field
            Get
                Return _BuscarReceita_cspc
            End Get
            Set(ByVal value As Field)
                _BuscarReceita_cspc = value
            End Set
        End Property

        Public Property AtividadePreponderante_cspc() As Field
            Get
                Return _AtividadePreponderante_cspc
            End Get
            Set(ByVal value As Field)
                _AtividadePreponderante_cspc = value
            End Set
        End Property

        Public Property IncidenciaTributaria_cspc() As Field
            Get
                Return _IncidenciaTributaria_cspc
            End Get
            Set(ByVal value As Field)
                _IncidenciaTributaria_cspc = value
            End Set
        End Property

        Public Property IndicadorSituacao_cspc() As Field
            Get
                Return _IndicadorSituacao_cspc
            End Get
            Set(ByVal value As Field)
                _IndicadorSituacao_cspc = value
            End Set
        End Property

        ''' <summary>
        ''' As with the other accessors, the order in which holders are filled does not matter,
        ''' because each one touches only its own backing field.
        ''' </summary>
        Public Property ApropriacaoCreditos_cspc() As Field
            Get
                Return _ApropriacaoCreditos_cspc
            End Get
            Set(ByVal value As Field)
                _ApropriacaoCreditos_cspc = value
            End Set
        End Property

        Public Property NaturezaJuridica_cspc() As Field
            Get
                Return _NaturezaJuridica_cspc
            End Get
            Set(ByVal value As Field)
                _NaturezaJuridica_cspc = value
            End Set
        End Property

        Public Property TipoContribuicao_cspc() As Field
            Get
                Return _TipoContribuicao_cspc
            End Get
            Set(ByVal value As Field)
                _TipoContribuicao_cspc = value
            End Set
        End Property

        ''' <summary>
        ''' PossuiParceiro_cspc is the first holder whose column also has a factory in Parameters.
        ''' The holder itself carries no type or size, so the Bit shape lives only in that factory.
        ''' </summary>
        Public Property PossuiParceiro_cspc() As Field
            Get
                Return _PossuiParceiro_cspc
            End Get
            Set(ByVal value As Field)
                _PossuiParceiro_cspc = value
            End Set
        End Property

        Public Property ParticipaReceita_cspc() As Field
            Get
                Return _ParticipaReceita_cspc
            End Get
            Set(ByVal value As Field)
                _ParticipaReceita_cspc = value
            End Set
        End Property

        Public Property ParticipaDespesa_cspc() As Field
            Get
                Return _ParticipaDespesa_cspc
            End Get
            Set(ByVal value As Field)
                ' Like every setter in MyFields, this overwrites the stored reference. Code
                ' elsewhere that still holds the earlier Field is not updated.
                _ParticipaDespesa_cspc = value
            End Set
        End Property
    End Class

#End Region

End Class
