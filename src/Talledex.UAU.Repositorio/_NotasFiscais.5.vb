' Supplies the column names and ADODB parameter definitions for the _nf columns of this entity, in
' three parallel lists. Parameters builds one parameter per column, named as the column with an @
' prefix and carrying its SqlDbType and length. NotasFiscaisColumnNames and ColumnNames both
' return the bare column name as a string: the first through instance properties for COM callers,
' the second through constants for .NET callers. No state is shared; each getter works from its
' own literal or factory call and keeps nothing between calls, so members can be used in any
' order. A column renamed or added in one list has to change in the others too.
Imports Talledex.UAU
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices

Partial Public MustInherit Class _NotasFiscais
    Inherits SqlClientEntity

    Partial Public Class Parameters
        ''' <summary>
        ''' Shared and read-only, so callers reach it as _NotasFiscais.Parameters.NumNfAux_nf. The
        ''' getter has no backing field, so every read calls UAUADODBUtil.CriaADODBAParameter again
        ''' instead of returning a stored parameter. Code that sets a value should keep the object
        ''' it got, because a second read goes through the factory again and nothing here ties the
        ''' two results together.
        ''' </summary>
        Public Shared ReadOnly Property NumNfAux_nf() As UAUADODB.Parameter
            Get
                ' Assigning to the property's own name is how Visual Basic sets the getter's
                ' return value; every getter in this file uses this form. The name passed is the
                ' column name with an @ in front, and 20 is the VarChar length given for this
                ' column.
                NumNfAux_nf = UAUADODBUtil.CriaADODBAParameter("@NumNfAux_nf", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property NfEletronica_nf() As UAUADODB.Parameter
            Get
                ' Bit, TinyInt, Int and SmallInt have a fixed width, so these parameters pass 0 as
                ' the size; only the VarChar parameters in this class carry a real length.
                NfEletronica_nf = UAUADODBUtil.CriaADODBAParameter("@NfEletronica_nf", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property IndPag_nf() As UAUADODB.Parameter
            Get
                ' TinyInt holds whole numbers from 0 to 255 in SQL Server, so values given to this
                ' parameter have to fall inside that range.
                IndPag_nf = UAUADODBUtil.CriaADODBAParameter("@IndPag_nf", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CNAE_nf() As UAUADODB.Parameter
            Get
                ' The VarChar sizes in this class are the only width information in this file,
                ' because the two column-name lists below carry names only. A change to a column's
                ' width therefore belongs here.
                CNAE_nf = UAUADODBUtil.CriaADODBAParameter("@CNAE_nf", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property RetiradaDif_nf() As UAUADODB.Parameter
            Get
                RetiradaDif_nf = UAUADODBUtil.CriaADODBAParameter("@RetiradaDif_nf", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property EntregaDif_nf() As UAUADODB.Parameter
            Get
                EntregaDif_nf = UAUADODBUtil.CriaADODBAParameter("@EntregaDif_nf", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property EspecieAux_nf() As UAUADODB.Parameter
            Get
                ' Sizes are written separately in each property rather than shared, because they
                ' differ even between related columns: 10 here and 5 for SerieAux_nf next.
                EspecieAux_nf = UAUADODBUtil.CriaADODBAParameter("@EspecieAux_nf", SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property SerieAux_nf() As UAUADODB.Parameter
            Get
                SerieAux_nf = UAUADODBUtil.CriaADODBAParameter("@SerieAux_nf", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property SituacaoAux_nf() As UAUADODB.Parameter
            Get
                ' A length of 1 limits this parameter to a single character.
                SituacaoAux_nf = UAUADODBUtil.CriaADODBAParameter("@SituacaoAux_nf", SqlDbType.VarChar, 1)
            End Get
        End Property
        Public Shared ReadOnly Property NumFinalAux_nf() As UAUADODB.Parameter
            Get
                NumFinalAux_nf = UAUADODBUtil.CriaADODBAParameter("@NumFinalAux_nf", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property NumPagLivroAux_nf() As UAUADODB.Parameter
            Get
                ' At 100 characters this is the widest VarChar parameter in this class. The next
                ' widest is DescrMeioPagamento_nf at 60.
                NumPagLivroAux_nf = UAUADODBUtil.CriaADODBAParameter("@NumPagLivroAux_nf", SqlDbType.VarChar, 100)
            End Get
        End Property
        Public Shared ReadOnly Property ObejtoIsentoAux_nf() As UAUADODB.Parameter
            Get
                ' The spelling ObejtoIsentoAux_nf is repeated letter for letter in the parameter
                ' name, the COM property and the constant. The names are matched as strings, so
                ' all three must keep exactly the same letters.
                ObejtoIsentoAux_nf = UAUADODBUtil.CriaADODBAParameter("@ObejtoIsentoAux_nf", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumMnf_nf() As UAUADODB.Parameter
            Get
                ' Int is a signed 32-bit integer, so values range from -2,147,483,648 to
                ' 2,147,483,647.
                NumMnf_nf = UAUADODBUtil.CriaADODBAParameter("@NumMnf_nf", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NaturezaOperacaoAux_nf() As UAUADODB.Parameter
            Get
                ' A two-character VarChar, the same size as MeioPagamento_nf further down.
                NaturezaOperacaoAux_nf = UAUADODBUtil.CriaADODBAParameter("@NaturezaOperacaoAux_nf", SqlDbType.VarChar, 2)
            End Get
        End Property
        Public Shared ReadOnly Property NumRPS_nf() As UAUADODB.Parameter
            Get
                NumRPS_nf = UAUADODBUtil.CriaADODBAParameter("@NumRPS_nf", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property Estrangeiro_nf() As UAUADODB.Parameter
            Get
                Estrangeiro_nf = UAUADODBUtil.CriaADODBAParameter("@Estrangeiro_nf", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property SPEDPisCofins_nf() As UAUADODB.Parameter
            Get
                SPEDPisCofins_nf = UAUADODBUtil.CriaADODBAParameter("@SPEDPisCofins_nf", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumNfle_nf() As UAUADODB.Parameter
            Get
                NumNfle_nf = UAUADODBUtil.CriaADODBAParameter("@NumNfle_nf", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property IncidenciaTributaria_nf() As UAUADODB.Parameter
            Get
                ' This is the only SmallInt here, a 16-bit type holding -32,768 to 32,767. The
                ' other integer parameters use TinyInt or Int.
                IncidenciaTributaria_nf = UAUADODBUtil.CriaADODBAParameter("@IncidenciaTributaria_nf", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumRPSPrefeitura_nf() As UAUADODB.Parameter
            Get
                ' Same 20-character size as NumRPS_nf and NumNfAux_nf.
                NumRPSPrefeitura_nf = UAUADODBUtil.CriaADODBAParameter("@NumRPSPrefeitura_nf", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property NumCsf_nf() As UAUADODB.Parameter
            Get
                NumCsf_nf = UAUADODBUtil.CriaADODBAParameter("@NumCsf_nf", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property EnviarSPEDReinf_nf() As UAUADODB.Parameter
            Get
                EnviarSPEDReinf_nf = UAUADODBUtil.CriaADODBAParameter("@EnviarSPEDReinf_nf", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodigoTtsr_nf() As UAUADODB.Parameter
            Get
                ' CodigoTtsr_nf and CodigoNbs_nf both take 9 characters, while CodigoTctn_nf takes
                ' 6.
                CodigoTtsr_nf = UAUADODBUtil.CriaADODBAParameter("@CodigoTtsr_nf", SqlDbType.VarChar, 9)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_nf() As UAUADODB.Parameter
            Get
                Obra_nf = UAUADODBUtil.CriaADODBAParameter("@Obra_nf", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property MeioPagamento_nf() As UAUADODB.Parameter
            Get
                MeioPagamento_nf = UAUADODBUtil.CriaADODBAParameter("@MeioPagamento_nf", SqlDbType.VarChar, 2)
            End Get
        End Property
        Public Shared ReadOnly Property TipoContribuinteICMS_nf() As UAUADODB.Parameter
            Get
                TipoContribuinteICMS_nf = UAUADODBUtil.CriaADODBAParameter("@TipoContribuinteICMS_nf", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ConsumidorFinal_nf() As UAUADODB.Parameter
            Get
                ConsumidorFinal_nf = UAUADODBUtil.CriaADODBAParameter("@ConsumidorFinal_nf", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DescrMeioPagamento_nf() As UAUADODB.Parameter
            Get
                DescrMeioPagamento_nf = UAUADODBUtil.CriaADODBAParameter("@DescrMeioPagamento_nf", SqlDbType.VarChar, 60)
            End Get
        End Property
        Public Shared ReadOnly Property Origem_nf() As UAUADODB.Parameter
            Get
                Origem_nf = UAUADODBUtil.CriaADODBAParameter("@Origem_nf", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CodigoNbs_nf() As UAUADODB.Parameter
            Get
                CodigoNbs_nf = UAUADODBUtil.CriaADODBAParameter("@CodigoNbs_nf", SqlDbType.VarChar, 9)
            End Get
        End Property
        Public Shared ReadOnly Property CodigoTctn_nf() As UAUADODB.Parameter
            Get
                CodigoTctn_nf = UAUADODBUtil.CriaADODBAParameter("@CodigoTctn_nf", SqlDbType.VarChar, 6)
            End Get
        End Property
        Public Shared ReadOnly Property CodPesIntermediario_nf() As UAUADODB.Parameter
            Get
                ' This is the last parameter in the class. A new column also needs an entry in
                ' NotasFiscaisColumnNames and in ColumnNames, spelled as here but without the @.
                CodPesIntermediario_nf = UAUADODBUtil.CriaADODBAParameter("@CodPesIntermediario_nf", SqlDbType.Int, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' ComClass makes Visual Basic expose this class's public members to COM through a generated
    ''' class interface. That interface can carry properties but not constants, which is why the
    ''' names are offered here as instance properties. COM creation relies on the implicit public
    ''' parameterless constructor, and callers need an instance before they can read any name.
    ''' </summary>
    <ComClass()> _
    Public Class NotasFiscaisColumnNames
        ''' <summary>
        ''' Every getter in this class returns its own property name as a string literal, so
        ''' Serie_nf gives "Serie_nf". Because of this, the property name and the column name can be
        ''' used interchangeably.
        ''' </summary>
        Public ReadOnly Property Empresa_nf() As String
            Get
                Empresa_nf = "Empresa_nf"
            End Get
        End Property
        Public ReadOnly Property Serie_nf() As String
            Get
                Serie_nf = "Serie_nf"
            End Get
        End Property
        Public ReadOnly Property Tipo_nf() As String
            Get
                Tipo_nf = "Tipo_nf"
            End Get
        End Property
        Public ReadOnly Property Status_nf() As String
            Get
                Status_nf = "Status_nf"
            End Get
        End Property
        Public ReadOnly Property IESubst_nf() As String
            Get
                IESubst_nf = "IESubst_nf"
            End Get
        End Property
        Public ReadOnly Property DataEmis_nf() As String
            Get
                DataEmis_nf = "DataEmis_nf"
            End Get
        End Property
        Public ReadOnly Property DataSaiEnt_nf() As String
            Get
                DataSaiEnt_nf = "DataSaiEnt_nf"
            End Get
        End Property
        Public ReadOnly Property CodPes_nf() As String
            Get
                CodPes_nf = "CodPes_nf"
            End Get
        End Property
        Public ReadOnly Property PracaPgto_nf() As String
            Get
                PracaPgto_nf = "PracaPgto_nf"
            End Get
        End Property
        Public ReadOnly Property UfPgto_nf() As String
            Get
                UfPgto_nf = "UfPgto_nf"
            End Get
        End Property
        Public ReadOnly Property ValorTotNota_nf() As String
            Get
                ValorTotNota_nf = "ValorTotNota_nf"
            End Get
        End Property
        Public ReadOnly Property Especie_nf() As String
            Get
                Especie_nf = "Especie_nf"
            End Get
        End Property
        Public ReadOnly Property Usuario_nf() As String
            Get
                Usuario_nf = "Usuario_nf"
            End Get
        End Property
        Public ReadOnly Property Obs_nf() As String
            Get
                Obs_nf = "Obs_nf"
            End Get
        End Property
        Public ReadOnly Property CondPgto_nf() As String
            Get
                CondPgto_nf = "CondPgto_nf"
            End Get
        End Property
        Public ReadOnly Property CodFisc_nf() As String
            Get
                CodFisc_nf = "CodFisc_nf"
            End Get
        End Property
        Public ReadOnly Property CodServAux_nf() As String
            Get
                CodServAux_nf = "CodServAux_nf"
            End Get
        End Property
        Public ReadOnly Property DataCad_nf() As String
            Get
                DataCad_nf = "DataCad_nf"
            End Get
        End Property
        Public ReadOnly Property EmpresaEscr_nf() As String
            Get
                EmpresaEscr_nf = "EmpresaEscr_nf"
            End Get
        End Property
        Public ReadOnly Property Num_nf() As String
            Get
                Num_nf = "Num_nf"
            End Get
        End Property
        Public ReadOnly Property NumCid_nf() As String
            Get
                NumCid_nf = "NumCid_nf"
            End Get
        End Property
        ''' <summary>
        ''' From NumNfAux_nf on, each property has a matching member in Parameters above, whose
        ''' parameter name is this string with an @ in front. The entries above this one have no
        ''' Parameters counterpart in this class.
        ''' </summary>
        Public ReadOnly Property NumNfAux_nf() As String
            Get
                NumNfAux_nf = "NumNfAux_nf"
            End Get
        End Property
        Public ReadOnly Property NfEletronica_nf() As String
            Get
                NfEletronica_nf = "NfEletronica_nf"
            End Get
        End Property
        Public ReadOnly Property IndPag_nf() As String
            Get
                IndPag_nf = "IndPag_nf"
            End Get
        End Property
        Public ReadOnly Property CNAE_nf() As String
            Get
                CNAE_nf = "CNAE_nf"
            End Get
        End Property
        Public ReadOnly Property RetiradaDif_nf() As String
            Get
                RetiradaDif_nf = "RetiradaDif_nf"
            End Get
        End Property
        Public ReadOnly Property EntregaDif_nf() As String
            Get
                EntregaDif_nf = "EntregaDif_nf"
            End Get
        End Property
        Public ReadOnly Property EspecieAux_nf() As String
            Get
                EspecieAux_nf = "EspecieAux_nf"
            End Get
        End Property
        Public ReadOnly Property SerieAux_nf() As String
            Get
                SerieAux_nf = "SerieAux_nf"
            End Get
        End Property
        Public ReadOnly Property SituacaoAux_nf() As String
            Get
                SituacaoAux_nf = "SituacaoAux_nf"
            End Get
        End Property
        Public ReadOnly Property NumFinalAux_nf() As String
            Get
                NumFinalAux_nf = "NumFinalAux_nf"
            End Get
        End Property
        Public ReadOnly Property NumPagLivroAux_nf() As String
            Get
                NumPagLivroAux_nf = "NumPagLivroAux_nf"
            End Get
        End Property
        ''' <summary>
        ''' Same spelling as the parameter and the constant. Changing it here alone would make the
        ''' COM name differ from the other two.
        ''' </summary>
        Public ReadOnly Property ObejtoIsentoAux_nf() As String
            Get
                ObejtoIsentoAux_nf = "ObejtoIsentoAux_nf"
            End Get
        End Property
        Public ReadOnly Property NumMnf_nf() As String
            Get
                NumMnf_nf = "NumMnf_nf"
            End Get
        End Property
        Public ReadOnly Property NaturezaOperacaoAux_nf() As String
            Get
                NaturezaOperacaoAux_nf = "NaturezaOperacaoAux_nf"
            End Get
        End Property
        Public ReadOnly Property NumRPS_nf() As String
            Get
                NumRPS_nf = "NumRPS_nf"
            End Get
        End Property
        Public ReadOnly Property Estrangeiro_nf() As String
            Get
                Estrangeiro_nf = "Estrangeiro_nf"
            End Get
        End Property
        Public ReadOnly Property SPEDPisCofins_nf() As String
            Get
                SPEDPisCofins_nf = "SPEDPisCofins_nf"
            End Get
        End Property
        Public ReadOnly Property NumNfle_nf() As String
            Get
                NumNfle_nf = "NumNfle_nf"
            End Get
        End Property
        Public ReadOnly Property IncidenciaTributaria_nf() As String
            Get
                IncidenciaTributaria_nf = "IncidenciaTributaria_nf"
            End Get
        End Property
        Public ReadOnly Property NumRPSPrefeitura_nf() As String
            Get
                NumRPSPrefeitura_nf = "NumRPSPrefeitura_nf"
            End Get
        End Property
        Public ReadOnly Property NumCsf_nf() As String
            Get
                NumCsf_nf = "NumCsf_nf"
            End Get
        End Property
        Public ReadOnly Property EnviarSPEDReinf_nf() As String
            Get
                EnviarSPEDReinf_nf = "EnviarSPEDReinf_nf"
            End Get
        End Property
        Public ReadOnly Property CodigoTtsr_nf() As String
            Get
                CodigoTtsr_nf = "CodigoTtsr_nf"
            End Get
        End Property
        Public ReadOnly Property Obra_nf() As String
            Get
                Obra_nf = "Obra_nf"
            End Get
        End Property
        Public ReadOnly Property MeioPagamento_nf() As String
            Get
                MeioPagamento_nf = "MeioPagamento_nf"
            End Get
        End Property
        Public ReadOnly Property TipoContribuinteICMS_nf() As String
            Get
                TipoContribuinteICMS_nf = "TipoContribuinteICMS_nf"
            End Get
        End Property
        Public ReadOnly Property ConsumidorFinal_nf() As String
            Get
                ConsumidorFinal_nf = "ConsumidorFinal_nf"
            End Get
        End Property
        Public ReadOnly Property DescrMeioPagamento_nf() As String
            Get
                DescrMeioPagamento_nf = "DescrMeioPagamento_nf"
            End Get
        End Property
        Public ReadOnly Property Origem_nf() As String
            Get
                Origem_nf = "Origem_nf"
            End Get
        End Property
        Public ReadOnly Property CodigoNbs_nf() As String
            Get
                CodigoNbs_nf = "CodigoNbs_nf"
            End Get
        End Property
        Public ReadOnly Property CodigoTctn_nf() As String
            Get
                CodigoTctn_nf = "CodigoTctn_nf"
            End Get
        End Property
        ''' <summary>
        ''' This is the last of 53 properties, and they follow the same order as the constants in
        ''' ColumnNames, which makes the two lists easy to compare line by line.
        ''' </summary>
        Public ReadOnly Property CodPesIntermediario_nf() As String
            Get
                CodPesIntermediario_nf = "CodPesIntermediario_nf"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' ComVisible(False) keeps this class out of COM, so only .NET code uses it. COM clients reach
    ''' the same names through NotasFiscaisColumnNames instead.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' A Const value is compiled into each calling assembly, so a renamed value here only
        ''' reaches callers after they are rebuilt. The properties above are different, because they
        ''' are read at run time. Being constants, these names can also appear where compile-time
        ''' values are needed, such as Select Case labels or attribute arguments.
        ''' </summary>
        Public Const Empresa_nf As String = "Empresa_nf"
        Public Const Serie_nf As String = "Serie_nf"
        Public Const Tipo_nf As String = "Tipo_nf"
        Public Const Status_nf As String = "Status_nf"
        Public Const IESubst_nf As String = "IESubst_nf"
        Public Const DataEmis_nf As String = "DataEmis_nf"
        Public Const DataSaiEnt_nf As String = "DataSaiEnt_nf"
        Public Const CodPes_nf As String = "CodPes_nf"
        Public Const PracaPgto_nf As String = "PracaPgto_nf"
        Public Const UfPgto_nf As String = "UfPgto_nf"
        Public Const ValorTotNota_nf As String = "ValorTotNota_nf"
        Public Const Especie_nf As String = "Especie_nf"
        Public Const Usuario_nf As String = "Usuario_nf"
        Public Const Obs_nf As String = "Obs_nf"
        Public Const CondPgto_nf As String = "CondPgto_nf"
        Public Const CodFisc_nf As String = "CodFisc_nf"
        Public Const CodServAux_nf As String = "CodServAux_nf"
        Public Const DataCad_nf As String = "DataCad_nf"
        Public Const EmpresaEscr_nf As String = "EmpresaEscr_nf"
        Public Const Num_nf As String = "Num_nf"
        Public Const NumCid_nf As String = "NumCid_nf"
        ''' <summary>
        ''' NumNfAux_nf begins the run of 32 constants that also have a parameter in Parameters,
        ''' listed in the same order.
        ''' </summary>
        Public Const NumNfAux_nf As String = "NumNfAux_nf"
        Public Const NfEletronica_nf As String = "NfEletronica_nf"
        Public Const IndPag_nf As String = "IndPag_nf"
        Public Const CNAE_nf As String = "CNAE_nf"
        Public Const RetiradaDif_nf As String = "RetiradaDif_nf"
        Public Const EntregaDif_nf As String = "EntregaDif_nf"
        Public Const EspecieAux_nf As String = "EspecieAux_nf"
        Public Const SerieAux_nf As String = "SerieAux_nf"
        Public Const SituacaoAux_nf As String = "SituacaoAux_nf"
        Public Const NumFinalAux_nf As String = "NumFinalAux_nf"
        Public Const NumPagLivroAux_nf As String = "NumPagLivroAux_nf"
        Public Const ObejtoIsentoAux_nf As String = "ObejtoIsentoAux_nf"
        Public Const NumMnf_nf As String = "NumMnf_nf"
        Public Const NaturezaOperacaoAux_nf As String = "NaturezaOperacaoAux_nf"
        Public Const NumRPS_nf As String = "NumRPS_nf"
        Public Const Estrangeiro_nf As String = "Estrangeiro_nf"
        Public Const SPEDPisCofins_nf As String = "SPEDPisCofins_nf"
        Public Const NumNfle_nf As String = "NumNfle_nf"
        Public Const IncidenciaTributaria_nf As String = "IncidenciaTributaria_nf"
        Public Const NumRPSPrefeitura_nf As String = "NumRPSPrefeitura_nf"
        Public Const NumCsf_nf As String = "NumCsf_nf"
        Public Const EnviarSPEDReinf_nf As String = "EnviarSPEDReinf_nf"
        Public Const CodigoTtsr_nf As String = "CodigoTtsr_nf"
        Public Const Obra_nf As String = "Obra_nf"
        Public Const MeioPagamento_nf As String = "MeioPagamento_nf"
        Public Const TipoContribuinteICMS_nf As String = "TipoContribuinteICMS_nf"
        Public Const ConsumidorFinal_nf As String = "ConsumidorFinal_nf"
        Public Const DescrMeioPagamento_nf As String = "DescrMeioPagamento_nf"
        Public Const Origem_nf As String = "Origem_nf"
        Public Const CodigoNbs_nf As String = "CodigoNbs_nf"
        Public Const CodigoTctn_nf As String = "CodigoTctn_nf"
        ''' <summary>
        ''' This must match the final property of NotasFiscaisColumnNames and the last parameter
        ''' name without its @. Both column lists hold 53 names, and the last 32 of them have
        ''' parameters in this class.
        ''' </summary>
        Public Const CodPesIntermediario_nf As String = "CodPesIntermediario_nf"
    End Class
End Class
