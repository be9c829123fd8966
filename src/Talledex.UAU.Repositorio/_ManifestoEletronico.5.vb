' Supplies the column layout of the manifest table to the rest of _ManifestoEletronico: the nested
' Parameters class builds one typed ADODB parameter per column, and ManifestoEletronicoColumnNames
' hands out the same column names as plain strings to COM callers. CreateParameters appends
' Parameters members to a command in a fixed order. GetInsertCommand builds each INSERT column
' name from a parameter's Name with the "@" removed, so the first argument given to
' CriaADODBAParameter here is expected to spell its column exactly. Nothing is cached: every read
' of a Parameters property calls UAUADODBUtil.CriaADODBAParameter again, and no field in this file
' holds state between calls.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ManifestoEletronico
    Inherits SqlClientEntity

#Region "Parâmetros do banco de dados"
    Partial Public Class Parameters

        ''' <summary>
        ''' When ManifestoEletronicoInfo.CodNacaoDescarregamento_me is Nothing, ValidaDadosNotNull
        ''' adds "CodNacaoDescarregamento_me," to its message. The parameter itself applies no such
        ''' check and only fixes the type and the size of 5.
        ''' </summary>
        Public Shared ReadOnly Property CodNacaoDescarregamento_me() As UAUADODB.Parameter
            Get
                ' In Visual Basic, assigning to the property's own name sets the getter's return
                ' value, and End Get returns it. Each getter in this class works this way instead
                ' of using Return.
                CodNacaoDescarregamento_me = UAUADODBUtil.CriaADODBAParameter("@CodNacaoDescarregamento_me", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' UFEmitente_me is also required by ValidaDadosNotNull. Its size of 5 is shared with
        ''' UFVeiculo_me and UFCarregamento_me, while UFVeiculoReboque_me declares 2, so a line
        ''' copied from either form must take the width of its own column.
        ''' </summary>
        Public Shared ReadOnly Property UFEmitente_me() As UAUADODB.Parameter
            Get
                UFEmitente_me = UAUADODBUtil.CriaADODBAParameter("@UFEmitente_me", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' CodNacaoEmitente_me, like every CodNacao parameter in this class, is VarChar 5 and is
        ''' one of the fields ValidaDadosNotNull reports when it is Nothing.
        ''' </summary>
        Public Shared ReadOnly Property CodNacaoEmitente_me() As UAUADODB.Parameter
            Get
                CodNacaoEmitente_me = UAUADODBUtil.CriaADODBAParameter("@CodNacaoEmitente_me", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' NumBrrLogBrr_me and NumLogrLogBrr_me are also adjacent in CreateParameters, so the
        ''' INSERT column list and its "?" list carry them in this same order.
        ''' </summary>
        Public Shared ReadOnly Property NumBrrLogBrr_me() As UAUADODB.Parameter
            Get
                ' Int, TinyInt, SmallInt, Bit and DateTime have a fixed width, so these parameters
                ' pass 0 as the size. Only the VarChar and Text parameters carry a length.
                NumBrrLogBrr_me = UAUADODBUtil.CriaADODBAParameter("@NumBrrLogBrr_me", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumLogrLogBrr_me() As UAUADODB.Parameter
            Get
                NumLogrLogBrr_me = UAUADODBUtil.CriaADODBAParameter("@NumLogrLogBrr_me", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' NumEnd_me is VarChar 20 rather than Int, so the value travels as text, and leading zeros
        ''' or letters in it are kept on the write.
        ''' </summary>
        Public Shared ReadOnly Property NumEnd_me() As UAUADODB.Parameter
            Get
                NumEnd_me = UAUADODBUtil.CriaADODBAParameter("@NumEnd_me", SqlDbType.VarChar, 20)
            End Get
        End Property

        ''' <summary>
        ''' Compl_me's 60 characters is the largest VarChar size in this class apart from
        ''' JustificativaCancelamento_me's 255.
        ''' </summary>
        Public Shared ReadOnly Property Compl_me() As UAUADODB.Parameter
            Get
                Compl_me = UAUADODBUtil.CriaADODBAParameter("@Compl_me", SqlDbType.VarChar, 60)
            End Get
        End Property

        ''' <summary>
        ''' CNPJ_me must be set before saving, because ValidaDadosNotNull adds "CNPJ_me," to its
        ''' message when the value is Nothing.
        ''' </summary>
        Public Shared ReadOnly Property CNPJ_me() As UAUADODB.Parameter
            Get
                ' Each VarChar size is the longest string the parameter is declared for, for
                ' example 14 characters here and 7 for PlacaVeiculo_me. Nothing in this class
                ' checks a value's length against it. Keep each size equal to the width of its
                ' column in the table.
                CNPJ_me = UAUADODBUtil.CriaADODBAParameter("@CNPJ_me", SqlDbType.VarChar, 14)
            End Get
        End Property

        Public Shared ReadOnly Property TipoPes_me() As UAUADODB.Parameter
            Get
                ' TinyInt runs from 0 to 255 in SQL Server. The codes sent through TipoPes_me,
                ' TipoProprietario_me, Situacao_me, CodigoOrgaoRecepcao_me and TipoAmbiente_me
                ' must fit in that range. A value of 256 or a negative code cannot be carried by
                ' this type.
                TipoPes_me = UAUADODBUtil.CriaADODBAParameter("@TipoPes_me", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' InscrEst_me takes up to 30 characters and, like CNPJ_me, is required by
        ''' ValidaDadosNotNull.
        ''' </summary>
        Public Shared ReadOnly Property InscrEst_me() As UAUADODB.Parameter
            Get
                InscrEst_me = UAUADODBUtil.CriaADODBAParameter("@InscrEst_me", SqlDbType.VarChar, 30)
            End Get
        End Property

        ''' <summary>
        ''' RNTRC_me and RNTRCProprietario_me both declare VarChar 8, so a value sent through either
        ''' one is bound with the same length.
        ''' </summary>
        Public Shared ReadOnly Property RNTRC_me() As UAUADODB.Parameter
            Get
                RNTRC_me = UAUADODBUtil.CriaADODBAParameter("@RNTRC_me", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property CodAgendPorto_me() As UAUADODB.Parameter
            Get
                CodAgendPorto_me = UAUADODBUtil.CriaADODBAParameter("@CodAgendPorto_me", SqlDbType.VarChar, 16)
            End Get
        End Property

        ''' <summary>
        ''' CodigoInternoVeiculo_me and CodigoInternoVeiculoReboque_me both declare 10 characters.
        ''' Change them together only if both columns change.
        ''' </summary>
        Public Shared ReadOnly Property CodigoInternoVeiculo_me() As UAUADODB.Parameter
            Get
                CodigoInternoVeiculo_me = UAUADODBUtil.CriaADODBAParameter("@CodigoInternoVeiculo_me", SqlDbType.VarChar, 10)
            End Get
        End Property

        ''' <summary>
        ''' PlacaVeiculo_me is required by ValidaDadosNotNull. PlacaVeiculoReboque_me has the same
        ''' size of 7 but is not checked there.
        ''' </summary>
        Public Shared ReadOnly Property PlacaVeiculo_me() As UAUADODB.Parameter
            Get
                PlacaVeiculo_me = UAUADODBUtil.CriaADODBAParameter("@PlacaVeiculo_me", SqlDbType.VarChar, 7)
            End Get
        End Property

        ''' <summary>
        ''' RenavanVeiculo_me is VarChar 11, matching RenavanVeiculoReboque_me. Keeping it as text
        ''' keeps any leading zeros.
        ''' </summary>
        Public Shared ReadOnly Property RenavanVeiculo_me() As UAUADODB.Parameter
            Get
                RenavanVeiculo_me = UAUADODBUtil.CriaADODBAParameter("@RenavanVeiculo_me", SqlDbType.VarChar, 11)
            End Get
        End Property

        Public Shared ReadOnly Property TaraVeiculo_me() As UAUADODB.Parameter
            Get
                ' Tara and the capacity values, kilograms and cubic metres alike, are declared
                ' Int, both for the vehicle and for the trailer. They hold whole numbers up to
                ' 2147483647, so a capacity of 12.5 cubic metres cannot be carried with its
                ' fraction.
                TaraVeiculo_me = UAUADODBUtil.CriaADODBAParameter("@TaraVeiculo_me", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' CapacidadeKGVeiculo_me comes right after TaraVeiculo_me in CreateParameters and is
        ''' followed by CapacidadeM3Veiculo_me, so these three fill adjacent INSERT columns.
        ''' </summary>
        Public Shared ReadOnly Property CapacidadeKGVeiculo_me() As UAUADODB.Parameter
            Get
                CapacidadeKGVeiculo_me = UAUADODBUtil.CriaADODBAParameter("@CapacidadeKGVeiculo_me", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CapacidadeM3Veiculo_me() As UAUADODB.Parameter
            Get
                CapacidadeM3Veiculo_me = UAUADODBUtil.CriaADODBAParameter("@CapacidadeM3Veiculo_me", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' TipoCarroceria_me and TipoRodado_me are two-character values that ValidaDadosNotNull
        ''' requires, and a longer value does not fit the declared size of 2.
        ''' </summary>
        Public Shared ReadOnly Property TipoCarroceria_me() As UAUADODB.Parameter
            Get
                TipoCarroceria_me = UAUADODBUtil.CriaADODBAParameter("@TipoCarroceria_me", SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property TipoRodado_me() As UAUADODB.Parameter
            Get
                TipoRodado_me = UAUADODBUtil.CriaADODBAParameter("@TipoRodado_me", SqlDbType.VarChar, 2)
            End Get
        End Property

        ''' <summary>
        ''' A SQL Server bit holds 0 or 1, and any nonzero value converted to bit becomes 1. This
        ''' flag therefore keeps only whether it is set.
        ''' </summary>
        Public Shared ReadOnly Property ProprietarioNaoEhEmitente_me() As UAUADODB.Parameter
            Get
                ProprietarioNaoEhEmitente_me = UAUADODBUtil.CriaADODBAParameter("@ProprietarioNaoEhEmitente_me", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property RNTRCProprietario_me() As UAUADODB.Parameter
            Get
                RNTRCProprietario_me = UAUADODBUtil.CriaADODBAParameter("@RNTRCProprietario_me", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property TipoProprietario_me() As UAUADODB.Parameter
            Get
                TipoProprietario_me = UAUADODBUtil.CriaADODBAParameter("@TipoProprietario_me", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' CodPesProprietario_me is Int, while TipoProprietario_me beside it is TinyInt. A code of
        ''' 300 fits here but cannot be carried by TipoProprietario_me.
        ''' </summary>
        Public Shared ReadOnly Property CodPesProprietario_me() As UAUADODB.Parameter
            Get
                CodPesProprietario_me = UAUADODBUtil.CriaADODBAParameter("@CodPesProprietario_me", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' ChaveMDFe_me is VarChar 48 and is one of the fields ValidaDadosNotNull requires.
        ''' </summary>
        Public Shared ReadOnly Property ChaveMDFe_me() As UAUADODB.Parameter
            Get
                ChaveMDFe_me = UAUADODBUtil.CriaADODBAParameter("@ChaveMDFe_me", SqlDbType.VarChar, 48)
            End Get
        End Property

        ''' <summary>
        ''' Situacao_me is appended between ChaveMDFe_me and TotalNFe_me in CreateParameters, the
        ''' same position it holds here and in ManifestoEletronicoColumnNames.
        ''' </summary>
        Public Shared ReadOnly Property Situacao_me() As UAUADODB.Parameter
            Get
                Situacao_me = UAUADODBUtil.CriaADODBAParameter("@Situacao_me", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TotalNFe_me() As UAUADODB.Parameter
            Get
                ' SmallInt runs from -32768 to 32767, so a count above 32767 cannot be passed
                ' through this parameter.
                TotalNFe_me = UAUADODBUtil.CriaADODBAParameter("@TotalNFe_me", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ValorTotalMDFe_me() As UAUADODB.Parameter
            Get
                ' This is the only pattern in the class that passes an ADO DataTypeEnum value
                ' instead of a SqlDbType, and it takes a fourth argument. The S suffix makes 2 a
                ' Short literal rather than an Integer. PesoTotalCarga_me uses the same form with
                ' 4S, so a new decimal field copied from either line needs its last value chosen
                ' for its own column.
                ValorTotalMDFe_me = UAUADODBUtil.CriaADODBAParameter("@ValorTotalMDFe_me", UAUADODB.DataTypeEnum.adDouble, 18, 2S)
            End Get
        End Property

        ''' <summary>
        ''' CodigoUnidadeMedida_me is a required two-character value. ValidaDadosNotNull lists it
        ''' when it is Nothing.
        ''' </summary>
        Public Shared ReadOnly Property CodigoUnidadeMedida_me() As UAUADODB.Parameter
            Get
                CodigoUnidadeMedida_me = UAUADODBUtil.CriaADODBAParameter("@CodigoUnidadeMedida_me", SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property PesoTotalCarga_me() As UAUADODB.Parameter
            Get
                ' Here the last argument is 4S, against 2S on ValorTotalMDFe_me. Change it only
                ' together with the table column this parameter is written to.
                PesoTotalCarga_me = UAUADODBUtil.CriaADODBAParameter("@PesoTotalCarga_me", UAUADODB.DataTypeEnum.adDouble, 18, 4S)
            End Get
        End Property

        Public Shared ReadOnly Property InfoAdicionaisFisco_me() As UAUADODB.Parameter
            Get
                ' Text is given Int32.MaxValue, 2147483647, as its size, the largest count an
                ' Int32 can express. InfoAdicionaisContribuinte_me, XML_me and ObsMDFe_me use the same
                ' form, so the size never limits these four below that figure.
                InfoAdicionaisFisco_me = UAUADODBUtil.CriaADODBAParameter("@InfoAdicionaisFisco_me", SqlDbType.Text, Int32.MaxValue)
            End Get
        End Property

        ''' <summary>
        ''' InfoAdicionaisContribuinte_me and InfoAdicionaisFisco_me are not tested by
        ''' ValidaDadosNotNull, so either may be Nothing when the info object is validated.
        ''' </summary>
        Public Shared ReadOnly Property InfoAdicionaisContribuinte_me() As UAUADODB.Parameter
            Get
                InfoAdicionaisContribuinte_me = UAUADODBUtil.CriaADODBAParameter("@InfoAdicionaisContribuinte_me", SqlDbType.Text, Int32.MaxValue)
            End Get
        End Property

        ''' <summary>
        ''' XML_me is the only Text parameter that ValidaDadosNotNull checks for Nothing.
        ''' InfoAdicionaisFisco_me, InfoAdicionaisContribuinte_me and ObsMDFe_me are not checked.
        ''' </summary>
        Public Shared ReadOnly Property XML_me() As UAUADODB.Parameter
            Get
                XML_me = UAUADODBUtil.CriaADODBAParameter("@XML_me", SqlDbType.Text, Int32.MaxValue)
            End Get
        End Property

        ''' <summary>
        ''' DataCadastro_me and DataEmis_me are the two dates that ValidaDadosNotNull compares with
        ''' "#12:00:00 AM#". DataViagem_me is not tested.
        ''' </summary>
        Public Shared ReadOnly Property DataCadastro_me() As UAUADODB.Parameter
            Get
                DataCadastro_me = UAUADODBUtil.CriaADODBAParameter("@DataCadastro_me", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' UsrCad_me is VarChar 8 and is required by ValidaDadosNotNull.
        ''' </summary>
        Public Shared ReadOnly Property UsrCad_me() As UAUADODB.Parameter
            Get
                UsrCad_me = UAUADODBUtil.CriaADODBAParameter("@UsrCad_me", SqlDbType.VarChar, 8)
            End Get
        End Property

        ''' <summary>
        ''' IdRegistro_me allows 52 characters, four more than ChaveMDFe_me's 48.
        ''' </summary>
        Public Shared ReadOnly Property IdRegistro_me() As UAUADODB.Parameter
            Get
                IdRegistro_me = UAUADODBUtil.CriaADODBAParameter("@IdRegistro_me", SqlDbType.VarChar, 52)
            End Get
        End Property

        ''' <summary>
        ''' CodigoOrgaoRecepcao_me and TipoAmbiente_me are sent as TinyInt, while TipoEvento_me
        ''' after them is VarChar 6, so that value is passed as text and not as a number.
        ''' </summary>
        Public Shared ReadOnly Property CodigoOrgaoRecepcao_me() As UAUADODB.Parameter
            Get
                CodigoOrgaoRecepcao_me = UAUADODBUtil.CriaADODBAParameter("@CodigoOrgaoRecepcao_me", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoAmbiente_me() As UAUADODB.Parameter
            Get
                TipoAmbiente_me = UAUADODBUtil.CriaADODBAParameter("@TipoAmbiente_me", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoEvento_me() As UAUADODB.Parameter
            Get
                TipoEvento_me = UAUADODBUtil.CriaADODBAParameter("@TipoEvento_me", SqlDbType.VarChar, 6)
            End Get
        End Property

        ''' <summary>
        ''' ReciboEntrega_me, ReciboEntregaEvento_me and ProtocoloAutorizacao_me all declare 40
        ''' characters. Keep them aligned only as far as their columns are.
        ''' </summary>
        Public Shared ReadOnly Property ReciboEntrega_me() As UAUADODB.Parameter
            Get
                ReciboEntrega_me = UAUADODBUtil.CriaADODBAParameter("@ReciboEntrega_me", SqlDbType.VarChar, 40)
            End Get
        End Property

        Public Shared ReadOnly Property ObsMDFe_me() As UAUADODB.Parameter
            Get
                ObsMDFe_me = UAUADODBUtil.CriaADODBAParameter("@ObsMDFe_me", SqlDbType.Text, Int32.MaxValue)
            End Get
        End Property

        ''' <summary>
        ''' NumLote_me is Int, while the ReciboEntrega values around it travel as VarChar text.
        ''' </summary>
        Public Shared ReadOnly Property NumLote_me() As UAUADODB.Parameter
            Get
                NumLote_me = UAUADODBUtil.CriaADODBAParameter("@NumLote_me", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' UFVeiculo_me and CodNacaoVeiculo_me are both VarChar 5, and ValidaDadosNotNull requires
        ''' both.
        ''' </summary>
        Public Shared ReadOnly Property UFVeiculo_me() As UAUADODB.Parameter
            Get
                UFVeiculo_me = UAUADODBUtil.CriaADODBAParameter("@UFVeiculo_me", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodNacaoVeiculo_me() As UAUADODB.Parameter
            Get
                CodNacaoVeiculo_me = UAUADODBUtil.CriaADODBAParameter("@CodNacaoVeiculo_me", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' JustificativaCancelamento_me is the widest VarChar here at 255, and it is not among the
        ''' fields ValidaDadosNotNull tests.
        ''' </summary>
        Public Shared ReadOnly Property JustificativaCancelamento_me() As UAUADODB.Parameter
            Get
                JustificativaCancelamento_me = UAUADODBUtil.CriaADODBAParameter("@JustificativaCancelamento_me", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property ReciboEntregaEvento_me() As UAUADODB.Parameter
            Get
                ReciboEntregaEvento_me = UAUADODBUtil.CriaADODBAParameter("@ReciboEntregaEvento_me", SqlDbType.VarChar, 40)
            End Get
        End Property

        ''' <summary>
        ''' UFCarregamento_me and CodNacaoCarregamento_me are the last two fields that
        ''' ValidaDadosNotNull checks before it decides whether to throw.
        ''' </summary>
        Public Shared ReadOnly Property UFCarregamento_me() As UAUADODB.Parameter
            Get
                UFCarregamento_me = UAUADODBUtil.CriaADODBAParameter("@UFCarregamento_me", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodNacaoCarregamento_me() As UAUADODB.Parameter
            Get
                CodNacaoCarregamento_me = UAUADODBUtil.CriaADODBAParameter("@CodNacaoCarregamento_me", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ProtocoloAutorizacao_me() As UAUADODB.Parameter
            Get
                ProtocoloAutorizacao_me = UAUADODBUtil.CriaADODBAParameter("@ProtocoloAutorizacao_me", SqlDbType.VarChar, 40)
            End Get
        End Property

        Public Shared ReadOnly Property CategoriaCombVeicular_me() As UAUADODB.Parameter
            Get
                CategoriaCombVeicular_me = UAUADODBUtil.CriaADODBAParameter("@CategoriaCombVeicular_me", SqlDbType.VarChar, 2)
            End Get
        End Property

        ''' <summary>
        ''' CodigoInternoVeiculoReboque_me through TipoCarroceriaReboque_me are the last parameters
        ''' CreateParameters appends, so they form the tail of the INSERT column list.
        ''' ValidaDadosNotNull checks none of them.
        ''' </summary>
        Public Shared ReadOnly Property CodigoInternoVeiculoReboque_me() As UAUADODB.Parameter
            Get
                CodigoInternoVeiculoReboque_me = UAUADODBUtil.CriaADODBAParameter("@CodigoInternoVeiculoReboque_me", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property PlacaVeiculoReboque_me() As UAUADODB.Parameter
            Get
                PlacaVeiculoReboque_me = UAUADODBUtil.CriaADODBAParameter("@PlacaVeiculoReboque_me", SqlDbType.VarChar, 7)
            End Get
        End Property

        Public Shared ReadOnly Property RenavanVeiculoReboque_me() As UAUADODB.Parameter
            Get
                RenavanVeiculoReboque_me = UAUADODBUtil.CriaADODBAParameter("@RenavanVeiculoReboque_me", SqlDbType.VarChar, 11)
            End Get
        End Property

        ''' <summary>
        ''' s_TaraVeiculoReboque_me reads and writes this column through GetIntegerAsString and
        ''' SetIntegerAsString, which fits the Int type here. Assigning "" to it calls SetColumnNull
        ''' instead of storing a number. The KG and M3 capacity properties work the same way.
        ''' </summary>
        Public Shared ReadOnly Property TaraVeiculoReboque_me() As UAUADODB.Parameter
            Get
                TaraVeiculoReboque_me = UAUADODBUtil.CriaADODBAParameter("@TaraVeiculoReboque_me", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CapacidadeKGVeiculoReboque_me() As UAUADODB.Parameter
            Get
                CapacidadeKGVeiculoReboque_me = UAUADODBUtil.CriaADODBAParameter("@CapacidadeKGVeiculoReboque_me", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CapacidadeM3VeiculoReboque_me() As UAUADODB.Parameter
            Get
                CapacidadeM3VeiculoReboque_me = UAUADODBUtil.CriaADODBAParameter("@CapacidadeM3VeiculoReboque_me", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' UFVeiculoReboque_me is VarChar 2, not 5 like UFVeiculo_me. s_UFVeiculoReboque_me passes
        ''' its text through SetStringAsString and maps "" to NULL.
        ''' </summary>
        Public Shared ReadOnly Property UFVeiculoReboque_me() As UAUADODB.Parameter
            Get
                UFVeiculoReboque_me = UAUADODBUtil.CriaADODBAParameter("@UFVeiculoReboque_me", SqlDbType.VarChar, 2)
            End Get
        End Property

        ''' <summary>
        ''' This is the last parameter CreateParameters appends, so its "?" is the final placeholder
        ''' in the INSERT. GetInsertCommand's cut of one character removes the comma right after it.
        ''' </summary>
        Public Shared ReadOnly Property TipoCarroceriaReboque_me() As UAUADODB.Parameter
            Get
                TipoCarroceriaReboque_me = UAUADODBUtil.CriaADODBAParameter("@TipoCarroceriaReboque_me", SqlDbType.VarChar, 2)
            End Get
        End Property

    End Class


#End Region

#Region "Nome das colunas"

    <ComClass()> _
    Partial Public Class ManifestoEletronicoColumnNames

        ''' <summary>
        ''' ComClass builds a COM interface from this class's public instance members, which is why
        ''' these properties are not Shared. COM callers create an instance and read the names from
        ''' it. Renaming or removing a property changes that interface for every COM caller.
        ''' ComClass also needs a public constructor with no parameters. The implicit default one
        ''' serves as long as no other constructor is declared for this class.
        ''' </summary>
        Public ReadOnly Property Empresa_me As String
            Get
                ' Empresa_me and Num_me are the two key columns that GetPrimaryKeyFields returns
                ' and the only parameters GetDeleteCommand binds.
                Return "Empresa_me"
            End Get
        End Property

        Public ReadOnly Property Num_me As String
            Get
                ' Empresa_me through UFDescarregamento_me match the first ten parameters
                ' CreateParameters appends, in the same order. The whole class therefore lists the
                ' INSERT columns in order.
                Return "Num_me"
            End Get
        End Property

        Public ReadOnly Property NumMDFe_me As String
            Get
                ' ValidaDadosNotNull uses this same spelling, "NumMDFe_me,", in its message, so a
                ' reported field name matches the string returned here.
                Return "NumMDFe_me"
            End Get
        End Property

        Public ReadOnly Property DataEmis_me As String
            Get
                Return "DataEmis_me"
            End Get
        End Property

        Public ReadOnly Property DataViagem_me As String
            Get
                Return "DataViagem_me"
            End Get
        End Property

        Public ReadOnly Property NumMnf_me As String
            Get
                Return "NumMnf_me"
            End Get
        End Property

        Public ReadOnly Property Serie_me As String
            Get
                ' Serie_me is checked by ValidaDadosNotNull. NumMnf_me, just before it, is not.
                Return "Serie_me"
            End Get
        End Property

        Public ReadOnly Property TipoEmitente_me As String
            Get
                Return "TipoEmitente_me"
            End Get
        End Property

        Public ReadOnly Property TipoTransportador_me As String
            Get
                Return "TipoTransportador_me"
            End Get
        End Property

        Public ReadOnly Property UFDescarregamento_me As String
            Get
                Return "UFDescarregamento_me"
            End Get
        End Property

        ''' <summary>
        ''' From CodNacaoDescarregamento_me through TipoCarroceriaReboque_me, these names appear in
        ''' the same order as the properties of Parameters. Each one is that parameter's name
        ''' without the "@". A column added to one list is added to the other in the matching place.
        ''' </summary>
        Public ReadOnly Property CodNacaoDescarregamento_me As String
            Get
                Return "CodNacaoDescarregamento_me"
            End Get
        End Property

        Public ReadOnly Property UFEmitente_me As String
            Get
                Return "UFEmitente_me"
            End Get
        End Property

        Public ReadOnly Property CodNacaoEmitente_me As String
            Get
                Return "CodNacaoEmitente_me"
            End Get
        End Property

        Public ReadOnly Property NumBrrLogBrr_me As String
            Get
                Return "NumBrrLogBrr_me"
            End Get
        End Property

        Public ReadOnly Property NumLogrLogBrr_me As String
            Get
                Return "NumLogrLogBrr_me"
            End Get
        End Property

        Public ReadOnly Property NumEnd_me As String
            Get
                Return "NumEnd_me"
            End Get
        End Property

        Public ReadOnly Property Compl_me As String
            Get
                Return "Compl_me"
            End Get
        End Property

        Public ReadOnly Property CNPJ_me As String
            Get
                ' CNPJ_me is one of the required fields, and ValidaDadosNotNull reports it under
                ' this exact name.
                Return "CNPJ_me"
            End Get
        End Property

        Public ReadOnly Property TipoPes_me As String
            Get
                Return "TipoPes_me"
            End Get
        End Property

        Public ReadOnly Property InscrEst_me As String
            Get
                Return "InscrEst_me"
            End Get
        End Property

        Public ReadOnly Property RNTRC_me As String
            Get
                Return "RNTRC_me"
            End Get
        End Property

        Public ReadOnly Property CodAgendPorto_me As String
            Get
                Return "CodAgendPorto_me"
            End Get
        End Property

        Public ReadOnly Property CodigoInternoVeiculo_me As String
            Get
                Return "CodigoInternoVeiculo_me"
            End Get
        End Property

        Public ReadOnly Property PlacaVeiculo_me As String
            Get
                Return "PlacaVeiculo_me"
            End Get
        End Property

        Public ReadOnly Property RenavanVeiculo_me As String
            Get
                Return "RenavanVeiculo_me"
            End Get
        End Property

        Public ReadOnly Property TaraVeiculo_me As String
            Get
                ' GetInsertCommand derives this same text from "@TaraVeiculo_me", so the parameter
                ' name and this string must change together.
                Return "TaraVeiculo_me"
            End Get
        End Property

        Public ReadOnly Property CapacidadeKGVeiculo_me As String
            Get
                Return "CapacidadeKGVeiculo_me"
            End Get
        End Property

        Public ReadOnly Property CapacidadeM3Veiculo_me As String
            Get
                Return "CapacidadeM3Veiculo_me"
            End Get
        End Property

        Public ReadOnly Property TipoCarroceria_me As String
            Get
                Return "TipoCarroceria_me"
            End Get
        End Property

        Public ReadOnly Property TipoRodado_me As String
            Get
                Return "TipoRodado_me"
            End Get
        End Property

        Public ReadOnly Property ProprietarioNaoEhEmitente_me As String
            Get
                Return "ProprietarioNaoEhEmitente_me"
            End Get
        End Property

        Public ReadOnly Property RNTRCProprietario_me As String
            Get
                Return "RNTRCProprietario_me"
            End Get
        End Property

        Public ReadOnly Property TipoProprietario_me As String
            Get
                Return "TipoProprietario_me"
            End Get
        End Property

        Public ReadOnly Property CodPesProprietario_me As String
            Get
                Return "CodPesProprietario_me"
            End Get
        End Property

        Public ReadOnly Property ChaveMDFe_me As String
            Get
                ' The text ValidaDadosNotNull reports for a missing ChaveMDFe_me is this string
                ' followed by a comma.
                Return "ChaveMDFe_me"
            End Get
        End Property

        Public ReadOnly Property Situacao_me As String
            Get
                Return "Situacao_me"
            End Get
        End Property

        Public ReadOnly Property TotalNFe_me As String
            Get
                Return "TotalNFe_me"
            End Get
        End Property

        Public ReadOnly Property ValorTotalMDFe_me As String
            Get
                ' ValorTotalMDFe_me and PesoTotalCarga_me name the two columns written through
                ' adDouble parameters rather than SqlDbType ones.
                Return "ValorTotalMDFe_me"
            End Get
        End Property

        Public ReadOnly Property CodigoUnidadeMedida_me As String
            Get
                Return "CodigoUnidadeMedida_me"
            End Get
        End Property

        Public ReadOnly Property PesoTotalCarga_me As String
            Get
                Return "PesoTotalCarga_me"
            End Get
        End Property

        Public ReadOnly Property InfoAdicionaisFisco_me As String
            Get
                Return "InfoAdicionaisFisco_me"
            End Get
        End Property

        Public ReadOnly Property InfoAdicionaisContribuinte_me As String
            Get
                Return "InfoAdicionaisContribuinte_me"
            End Get
        End Property

        Public ReadOnly Property XML_me As String
            Get
                ' XML_me names a Text column whose parameter is sized Int32.MaxValue, and it is
                ' still one of the required fields.
                Return "XML_me"
            End Get
        End Property

        Public ReadOnly Property DataCadastro_me As String
            Get
                Return "DataCadastro_me"
            End Get
        End Property

        Public ReadOnly Property UsrCad_me As String
            Get
                Return "UsrCad_me"
            End Get
        End Property

        Public ReadOnly Property IdRegistro_me As String
            Get
                Return "IdRegistro_me"
            End Get
        End Property

        Public ReadOnly Property CodigoOrgaoRecepcao_me As String
            Get
                Return "CodigoOrgaoRecepcao_me"
            End Get
        End Property

        Public ReadOnly Property TipoAmbiente_me As String
            Get
                Return "TipoAmbiente_me"
            End Get
        End Property

        Public ReadOnly Property TipoEvento_me As String
            Get
                Return "TipoEvento_me"
            End Get
        End Property

        Public ReadOnly Property ReciboEntrega_me As String
            Get
                Return "ReciboEntrega_me"
            End Get
        End Property

        Public ReadOnly Property ObsMDFe_me As String
            Get
                Return "ObsMDFe_me"
            End Get
        End Property

        Public ReadOnly Property NumLote_me As String
            Get
                Return "NumLote_me"
            End Get
        End Property

        Public ReadOnly Property UFVeiculo_me As String
            Get
                Return "UFVeiculo_me"
            End Get
        End Property

        Public ReadOnly Property CodNacaoVeiculo_me As String
            Get
                Return "CodNacaoVeiculo_me"
            End Get
        End Property

        Public ReadOnly Property JustificativaCancelamento_me As String
            Get
                Return "JustificativaCancelamento_me"
            End Get
        End Property

        Public ReadOnly Property ReciboEntregaEvento_me As String
            Get
                Return "ReciboEntregaEvento_me"
            End Get
        End Property

        Public ReadOnly Property UFCarregamento_me As String
            Get
                Return "UFCarregamento_me"
            End Get
        End Property

        Public ReadOnly Property CodNacaoCarregamento_me As String
            Get
                Return "CodNacaoCarregamento_me"
            End Get
        End Property

        Public ReadOnly Property ProtocoloAutorizacao_me As String
            Get
                Return "ProtocoloAutorizacao_me"
            End Get
        End Property

        Public ReadOnly Property CategoriaCombVeicular_me As String
            Get
                Return "CategoriaCombVeicular_me"
            End Get
        End Property

        Public ReadOnly Property CodigoInternoVeiculoReboque_me As String
            Get
                Return "CodigoInternoVeiculoReboque_me"
            End Get
        End Property

        Public ReadOnly Property PlacaVeiculoReboque_me As String
            Get
                Return "PlacaVeiculoReboque_me"
            End Get
        End Property

        Public ReadOnly Property RenavanVeiculoReboque_me As String
            Get
                Return "RenavanVeiculoReboque_me"
            End Get
        End Property

        Public ReadOnly Property TaraVeiculoReboque_me As String
            Get
                ' s_TaraVeiculoReboque_me passes this same text to IsColumnNull and GetField as a
                ' literal. A renamed column must be changed there as well as here.
                Return "TaraVeiculoReboque_me"
            End Get
        End Property

        Public ReadOnly Property CapacidadeKGVeiculoReboque_me As String
            Get
                Return "CapacidadeKGVeiculoReboque_me"
            End Get
        End Property

        Public ReadOnly Property CapacidadeM3VeiculoReboque_me As String
            Get
                Return "CapacidadeM3VeiculoReboque_me"
            End Get
        End Property

        Public ReadOnly Property UFVeiculoReboque_me As String
            Get
                Return "UFVeiculoReboque_me"
            End Get
        End Property

        Public ReadOnly Property TipoCarroceriaReboque_me As String
            Get
                ' This is the last name in the list. It matches the last parameter appended by
                ' CreateParameters and the last column of the INSERT.
                Return "TipoCarroceriaReboque_me"
            End Get
        End Property

    End Class

#End Region

End Class
