''' <summary>
''' Field rules for the PesFis record.
''' </summary>
Public Class PesFisValidacao : Inherits EstruturaEntidade : Implements IEstruturaValidacao

    ''' <summary>
    ''' Builds a fresh list on every Get, so a caller that edits the returned list does not change
    ''' what the next read returns. Across the 28 entries the arguments follow the type: varchar
    ''' entries give a length in the fourth argument and leave the fifth and sixth empty, int
    ''' entries give "10" and "0" there with the fourth empty, tinyint entries give "3" and "0", and
    ''' datetime entries leave all three empty. For example, cargo_pf passes "90" as its only size
    ''' value.
    ''' </summary>
    Public ReadOnly Property EstruturaValidacaoEntidade As List(Of PropriedadeEntidade) Implements IEstruturaValidacao.EstruturaValidacaoEntidade
        Get
            Try

                ' Only cod_pf and naturalid_pf are non-nullable. corresp_pf has an empty label, so
                ' any message built from Descricao names no field for it. ObsDeficiencia_pf uses
                ' the type "Varchar" in capitals. CidadeNat_pf is an int code while UfNasc_pf is
                ' varchar(5), so the city and state of birth are checked as different types. The
                ' two-character Cod fields accept at most two characters.
                Return New List(Of PropriedadeEntidade) From {
                    New PropriedadeEntidade("cod_pf", "Código da pessoa", "int", "", "10", "0", False),
                    New PropriedadeEntidade("lotacao_pf", "Lotação", "varchar", "50", "", "", True),
                    New PropriedadeEntidade("cargo_pf", "Cargo", "varchar", "90", "", "", True),
                    New PropriedadeEntidade("dtadm_pf", "Data de admissão", "datetime", "", "", "", True),
                    New PropriedadeEntidade("corresp_pf", "", "tinyint", "", "3", "0", True),
                    New PropriedadeEntidade("estciv_pf", "Estado civil", "tinyint", "", "3", "0", True),
                    New PropriedadeEntidade("doc_pf", "Documento", "varchar", "15", "", "", True),
                    New PropriedadeEntidade("tdoc_pf", "Tipo documento", "varchar", "10", "", "", True),
                    New PropriedadeEntidade("dtdoc_pf", "Data de emissão do documento", "datetime", "", "", "", True),
                    New PropriedadeEntidade("sexo_pf", "Sexo", "tinyint", "", "3", "0", True),
                    New PropriedadeEntidade("nacion_pf", "Nacionalidade", "varchar", "15", "", "", True),
                    New PropriedadeEntidade("numdep_pf", "Número de dependente(s)", "tinyint", "", "3", "0", True),
                    New PropriedadeEntidade("pai_pf", "Nome do pai", "varchar", "150", "", "", True),
                    New PropriedadeEntidade("dtpai_pf", "Data de nascimento do pai", "datetime", "", "", "", True),
                    New PropriedadeEntidade("mae_pf", "Nome da mãe", "varchar", "150", "", "", True),
                    New PropriedadeEntidade("dtmae_pf", "Data de nascimento da mãe", "datetime", "", "", "", True),
                    New PropriedadeEntidade("naturalid_pf", "Naturalidade", "varchar", "40", "", "", False),
                    New PropriedadeEntidade("CodNacao_pf", "Código da nação", "varchar", "5", "", "", True),
                    New PropriedadeEntidade("CodGrau_pf", "Grau de instrução", "varchar", "2", "", "", True),
                    New PropriedadeEntidade("CodRaca_pf", "Raça", "varchar", "2", "", "", True),
                    New PropriedadeEntidade("CodSMil_pf", "Situação militar", "varchar", "2", "", "", True),
                    New PropriedadeEntidade("UfNasc_pf", "UF de Nascimento", "varchar", "5", "", "", True),
                    New PropriedadeEntidade("CidadeNat_pf", "Cidade natal (Naturalidade)", "int", "", "10", "0", True),
                    New PropriedadeEntidade("FatorRH_pf", "Fator sanguineo", "varchar", "3", "", "", True),
                    New PropriedadeEntidade("RegCasamento_pf", "Regime de casamento", "tinyint", "", "3", "0", True),
                    New PropriedadeEntidade("Cdi_pf", "Número do certificado de dispensa", "varchar", "12", "", "", True),
                    New PropriedadeEntidade("NumPro_pf", "Profissão", "int", "", "10", "0", True),
                    New PropriedadeEntidade("ObsDeficiencia_pf", "Observação sobre deficiência", "Varchar", "255", "", "", True)
                }


            Catch ex As Exception
                ' Throw with no argument rethrows the caught exception with its original stack
                ' trace, so a failure while building the list reaches the caller as it was raised.
                Throw
            End Try
        End Get
    End Property

    ''' <summary>
    ''' This property takes a parameter and has no Implements clause, so it is reached through this
    ''' class rather than through IEstruturaValidacao, and it is read as
    ''' EstruturaValidacaoCustomizada(codigo). Each read runs a new lookup and passes codigoProcesso
    ''' through unchanged, so the result can differ for each process code and nothing is cached
    ''' here.
    ''' </summary>
    Public ReadOnly Property EstruturaValidacaoCustomizada(codigoProcesso As Short) As List(Of PropriedadeEntidade)
        Get
            Try
                ' Custom fields are looked up under table PesFis.
                Return BuscarListaDeCamposCustomizado("PesFis", codigoProcesso)
            Catch ex As Exception
                ' Rethrows the exception as caught, so a failed lookup reaches whoever reads the
                ' property instead of yielding an empty or partial list.
                Throw
            End Try
        End Get
    End Property

End Class
