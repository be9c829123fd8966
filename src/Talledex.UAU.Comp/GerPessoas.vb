' Builds the ordered field list for a person record and exposes a few fixed class-body codes.
' MontarListaDeCamposPessoa reads each column of a PessoasInfo, marks blank, zero, negative or
' Date.MinValue values as null on that record, and adds one Campo per column with a label, the
' column name and the value. ListaDeCamposPessoa calls it, then completes each entry by position
' with a field type, a size taken from the repository parameters, two Boolean flags and, for some
' columns, a semicolon-separated value string. Both methods rely on the same order of 22 entries,
' and positions 20 and 21 change with Cod_pes, so the two lists must be edited together.
Imports Talledex.UAU
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Security.Cryptography
Imports System.Web
Imports System.Runtime.InteropServices
<ComClass()>
Partial Public Class GerPessoas
    Implements System.IDisposable

    ''' <summary>
    ''' Created once per instance; being ReadOnly, the reference cannot be replaced after
    ''' construction.
    ''' </summary>
    Public ReadOnly ContextoUsoLGPD As New TipoContexto

    Private disposedValue As Boolean

#Region "Retornar Nomes dos Enunensiados "

    ''' <summary>
    ''' Maps a column name to a type name by exact string match. Only "TipoEntClasse_Doc" is
    ''' recognised and yields "ETipoEntidadeClasse". Any other name, including an empty one, returns
    ''' String.Empty. The declared type is Object, but every path returns a String.
    ''' </summary>
    Public Function RetornarNomeEnumColuna(ByVal nomeColuna As String) As Object

        Select Case nomeColuna
            Case "TipoEntClasse_Doc"

                Return "ETipoEntidadeClasse"

            Case Else
                Return String.Empty
        End Select

    End Function
#End Region

#Region "Propriedades Enum"

    Public ReadOnly Property OrgaoClasseCRM As EnumeradorBase
        Get
            ' Every read builds a new EnumeradorBase, so two reads return equal code and text but
            ' different objects. The codes used by these properties are 1 here, 4 for CREA and 9
            ' for the catch-all.
            Return New EnumeradorBase(1, "Conselho Regional de Medicina - CRM")
        End Get
    End Property

    Public ReadOnly Property OrgaoClasseCREA As EnumeradorBase
        Get
            Return New EnumeradorBase(4, "Conselho Regional de Engenharia e Agronomia - CREA")
        End Get
    End Property

    Public ReadOnly Property OrgaoClasseOutros As EnumeradorBase
        Get
            ' Code 9 is the general case for any class body other than CRM and CREA.
            Return New EnumeradorBase(9, "Outros")
        End Get
    End Property
#End Region

    Private _codigoPessoa As Integer
    Public ReadOnly Property CodigoPessoa() As Integer
        Get
            Return Me._codigoPessoa
        End Get
    End Property

#Region "Montar Campos Cadastro Pessoa"

    ''' <summary>
    ''' Takes the record ByRef and changes it: each blank optional column is set to null on pes
    ''' itself before its value is read into the list. Entries are added in a fixed order: 0
    ''' Cod_pes, 1 Nome_pes, 2 Tipo_pes, 3 Cpf_pes, through 18 Inscrest_pes and 19 Dtnasc_pes, then
    ''' 20 and 21 for creation or alteration data. ListaDeCamposPessoa addresses entries by these
    ''' indexes.
    ''' </summary>
    Private Function MontarListaDeCamposPessoa(ByRef pes As PessoasInfo) As GerPessoas.Campos
        Dim campos As GerPessoas.Campos = New GerPessoas.Campos

        Try
            With campos
                ' Cod_pes, Tipo_pes, Status_pes and AtInat_pes go in through their typed
                ' properties with no null check. The other columns are read through GetValueColumn
                ' after any nulling.
                .AdicionarCampo(New Campo("Código", "Cod_pes", pes.Cod_pes))

                ' An empty string counts as no value. The column is nulled first, so the Campo
                ' receives whatever GetValueColumn returns for a null column rather than "".
                If pes.GetValueColumn("Nome_pes") = String.Empty Then

                    pes.SetColumnNull(pes.ColumnNames.Nome_pes)

                End If

                .AdicionarCampo(New Campo("Nome da Pessoa", "Nome_pes", pes.GetValueColumn("Nome_pes")))

                .AdicionarCampo(New Campo("Tipo", "Tipo_pes", pes.Tipo_pes))

                If pes.GetValueColumn("Cpf_pes") = String.Empty Then

                    pes.SetColumnNull(pes.ColumnNames.Cpf_pes)

                End If

                .AdicionarCampo(New Campo("CPF/CNPJ", "Cpf_pes", pes.GetValueColumn("Cpf_pes")))

                If pes.GetValueColumn("Email_pes") = String.Empty Then

                    pes.SetColumnNull(pes.ColumnNames.Email_pes)

                End If

                .AdicionarCampo(New Campo("Email", "Email_pes", pes.GetValueColumn("Email_pes")))

                ' Compared with Nothing instead of String.Empty. Under VB comparison rules, the
                ' default value of the column's type, such as 0, also matches, so a zero here is
                ' stored as null.
                If pes.GetValueColumn("IntExt_pes") = Nothing Then

                    pes.SetColumnNull(pes.ColumnNames.IntExt_pes)

                End If

                .AdicionarCampo(New Campo("Cliente interno ou externo", "IntExt_pes", pes.GetValueColumn("IntExt_pes")))

                .AdicionarCampo(New Campo("Status da pessoa", "Status_pes", pes.Status_pes))

                If pes.GetValueColumn("Tratamento_pes") = String.Empty Then

                    pes.SetColumnNull(pes.ColumnNames.Tratamento_pes)

                End If

                .AdicionarCampo(New Campo("Forma de Tratamento(Sr,Sra...)", "Tratamento_pes", pes.GetValueColumn("Tratamento_pes")))


                If pes.GetValueColumn("NomeFant_Pes") = String.Empty Then

                    pes.SetColumnNull(pes.ColumnNames.NomeFant_Pes)

                End If

                .AdicionarCampo(New Campo("Nome Fantasia", "NomeFant_Pes", pes.GetValueColumn("NomeFant_Pes")))

                If pes.GetValueColumn("EndWWW_pes") = String.Empty Then

                    pes.SetColumnNull(pes.ColumnNames.EndWWW_pes)

                End If

                .AdicionarCampo(New Campo("Endereço eletrônico", "EndWWW_pes", pes.GetValueColumn("EndWWW_pes")))

                If pes.GetValueColumn("Matricula_Pes") = String.Empty Then

                    pes.SetColumnNull(pes.ColumnNames.Matricula_Pes)

                End If

                .AdicionarCampo(New Campo("Matricula da pessoa", "Matricula_Pes", pes.GetValueColumn("Matricula_Pes")))

                .AdicionarCampo(New Campo("Pessoa ativa ou inativa", "AtInat_pes", pes.AtInat_pes))

                ' Zero and negative values both count as no attachments and are nulled. For
                ' example, 0 or -1 becomes null, while 3 is kept.
                If pes.GetValueColumn("Anexos_pes") <= 0 Then

                    pes.SetColumnNull(pes.ColumnNames.Anexos_pes)

                End If

                .AdicionarCampo(New Campo("Tipos de anexos", "Anexos_pes", pes.GetValueColumn("Anexos_pes")))

                If pes.GetValueColumn("Login_pes") = String.Empty Then

                    pes.SetColumnNull(pes.ColumnNames.Login_pes)

                End If

                .AdicionarCampo(New Campo("Login de acesso ao portal uau", "Login_pes", pes.GetValueColumn("Login_pes")))

                If pes.GetValueColumn("Senha_pes") = String.Empty Then

                    pes.SetColumnNull(pes.ColumnNames.Senha_pes)

                End If

                .AdicionarCampo(New Campo("Senha de acesso ao portal uau", "Senha_pes", pes.GetValueColumn("Senha_pes")))

                If pes.GetValueColumn("CNAE_pes") = String.Empty Then

                    pes.SetColumnNull(pes.ColumnNames.CNAE_pes)

                End If

                ' The value passed is read from the CNAE_pes property, while the emptiness test
                ' above uses GetValueColumn.
                .AdicionarCampo(New Campo("Código do CNAE", "CNAE_pes", pes.CNAE_pes))

                ' Date.MinValue is treated as an unset date, and the same rule applies to the
                ' birth, creation and alteration dates below.
                If pes.GetValueColumn("DataCadPortal_pes") = Date.MinValue Then

                    pes.SetColumnNull(pes.ColumnNames.DataCadPortal_pes)

                End If

                .AdicionarCampo(New Campo("Data de cadastro no portal", "DataCadPortal_pes", pes.GetValueColumn("DataCadPortal_pes")))

                If pes.GetValueColumn("InscrMunic_pes") = String.Empty Then

                    pes.SetColumnNull(pes.ColumnNames.InscrMunic_pes)

                End If

                .AdicionarCampo(New Campo("Inscrição Municipal", "InscrMunic_pes", pes.GetValueColumn("InscrMunic_pes")))

                If pes.GetValueColumn("Inscrest_pes") = String.Empty Then

                    pes.SetColumnNull(pes.ColumnNames.Inscrest_pes)

                End If

                .AdicionarCampo(New Campo("Inscrição Estadual", "Inscrest_pes", pes.GetValueColumn("Inscrest_pes")))

                If pes.GetValueColumn("Dtnasc_pes") = Date.MinValue Then

                    pes.SetColumnNull(pes.ColumnNames.Dtnasc_pes)

                End If

                .AdicionarCampo(New Campo("Data de Nascimento", "Dtnasc_pes", pes.GetValueColumn("Dtnasc_pes")))

                ' A Cod_pes of 0 marks a record not yet saved, so creation date and user fill
                ' positions 20 and 21. Otherwise alteration date and user take those positions.
                ' Either way the list ends with exactly 22 entries.
                If pes.Cod_pes = 0 Then

                    If pes.GetValueColumn("Dtcad_pes") = Date.MinValue Then

                        pes.SetColumnNull(pes.ColumnNames.Dtcad_pes)

                    End If

                    .AdicionarCampo(New Campo("Data de Cadastro", "Dtcad_pes", pes.GetValueColumn("Dtcad_pes")))

                    ' IsNullOrEmpty also catches Nothing, which the plain = String.Empty tests
                    ' above would also treat as empty.
                    If String.IsNullOrEmpty(pes.GetValueColumn("UsrCad_pes")) Then

                        pes.SetColumnNull(pes.ColumnNames.UsrCad_pes)

                    End If

                    .AdicionarCampo(New Campo("Usuário de Cadastro", "UsrCad_pes", pes.GetValueColumn("UsrCad_pes")))
                Else

                    If pes.GetValueColumn("DataAlt_pes") = Date.MinValue Then

                        pes.SetColumnNull(pes.ColumnNames.DataAlt_pes)

                    End If

                    .AdicionarCampo(New Campo("Data de Alteração", "DataAlt_pes", pes.GetValueColumn("DataAlt_pes")))

                    If String.IsNullOrEmpty(pes.GetValueColumn("UsrAlt_pes")) Then

                        pes.SetColumnNull(pes.ColumnNames.UsrAlt_pes)
                    End If

                    .AdicionarCampo(New Campo("Usuário de Alteração", "UsrAlt_pes", pes.GetValueColumn("UsrAlt_pes")))

                End If

            End With

            Return campos

        Catch ex As Exception
            ' Rethrows with the original stack trace. Nothing is handled here, and columns already
            ' nulled on pes stay nulled.
            Throw
        End Try

    End Function
#End Region

#Region "Monta Lista Dos Campos do Pessoa"

    ''' <summary>
    ''' Returns the list from MontarListaDeCamposPessoa with each entry filled in. tipoPes only
    ''' affects the two flags for Inscrição Estadual, index 18.
    ''' </summary>
    Private Function ListaDeCamposPessoa(ByRef pes As PessoasInfo, ByVal tipoPes As Byte) As Campos

        Dim campos As Campos = New Campos
        ' Starts True, so index 18 gets True, True unless the test below clears it.
        Dim campoIEPessoa As Boolean = True

        Try

            ' Reads the raw value before MontarListaDeCamposPessoa nulls blanks. For example,
            ' tipoPes 1 with Inscrest_pes "123" gives False for both flags at index 18. tipoPes 2,
            ' or tipoPes 1 with an empty value, leaves True.
            If tipoPes = 1 Then If Not pes.Inscrest_pes = String.Empty Then campoIEPessoa = False

            ' Replaces the list created above. The filled list therefore has the 22 entries in the
            ' order that method defines.
            campos = MontarListaDeCamposPessoa(pes)

            With campos
                ' Each index must match the column that MontarListaDeCamposPessoa placed there,
                ' because PreencherCampo gets the entry by position, not by name. Sizes come from
                ' the repository's parameter definitions, so the field lengths follow the
                ' data-layer declarations.
                .PreencherCampo(campos.ListaCampo(0), New Campo(Enumeradores.TipoDoCampo.Numerico, Talledex.UAU.Repositorio._Pessoas.Parameters.Cod_pes.Size, False, False))
                .PreencherCampo(campos.ListaCampo(1), New Campo(Enumeradores.TipoDoCampo.Texto, Talledex.UAU.Repositorio._Pessoas.Parameters.Nome_pes.Size, False, False))
                ' Only Tipo_pes, IntExt_pes, Status_pes and AtInat_pes receive the extra
                ' semicolon-separated value string. All other entries use the shorter Campo
                ' constructor.
                .PreencherCampo(campos.ListaCampo(2), New Campo(Enumeradores.TipoDoCampo.Numerico, Talledex.UAU.Repositorio._Pessoas.Parameters.Tipo_pes.Size, False, False, "0;1;"))
                .PreencherCampo(campos.ListaCampo(3), New Campo(Enumeradores.TipoDoCampo.Texto, Talledex.UAU.Repositorio._Pessoas.Parameters.Cpf_pes.Size, False, False))
                .PreencherCampo(campos.ListaCampo(4), New Campo(Enumeradores.TipoDoCampo.Texto, Talledex.UAU.Repositorio._Pessoas.Parameters.Email_pes.Size, True, True))
                .PreencherCampo(campos.ListaCampo(5), New Campo(Enumeradores.TipoDoCampo.Numerico, Talledex.UAU.Repositorio._Pessoas.Parameters.IntExt_pes.Size, True, True, "1;2"))
                .PreencherCampo(campos.ListaCampo(6), New Campo(Enumeradores.TipoDoCampo.Numerico, Talledex.UAU.Repositorio._Pessoas.Parameters.Status_pes.Size, True, True, "1;2"))
                .PreencherCampo(campos.ListaCampo(7), New Campo(Enumeradores.TipoDoCampo.Texto, Talledex.UAU.Repositorio._Pessoas.Parameters.Tratamento_pes.Size, True, True))
                .PreencherCampo(campos.ListaCampo(8), New Campo(Enumeradores.TipoDoCampo.Texto, Talledex.UAU.Repositorio._Pessoas.Parameters.NomeFant_Pes.Size, True, True))
                .PreencherCampo(campos.ListaCampo(9), New Campo(Enumeradores.TipoDoCampo.Texto, Talledex.UAU.Repositorio._Pessoas.Parameters.EndWWW_pes.Size, True, True))
                .PreencherCampo(campos.ListaCampo(10), New Campo(Enumeradores.TipoDoCampo.Texto, Talledex.UAU.Repositorio._Pessoas.Parameters.Matricula_Pes.Size, True, True))
                .PreencherCampo(campos.ListaCampo(11), New Campo(Enumeradores.TipoDoCampo.Numerico, Talledex.UAU.Repositorio._Pessoas.Parameters.AtInat_pes.Size, False, False, "0;1"))
                .PreencherCampo(campos.ListaCampo(12), New Campo(Enumeradores.TipoDoCampo.Numerico, Talledex.UAU.Repositorio._Pessoas.Parameters.Anexos_pes.Size, True, True))
                .PreencherCampo(campos.ListaCampo(13), New Campo(Enumeradores.TipoDoCampo.Texto, Talledex.UAU.Repositorio._Pessoas.Parameters.Login_pes.Size, True, True))
                .PreencherCampo(campos.ListaCampo(14), New Campo(Enumeradores.TipoDoCampo.Texto, Talledex.UAU.Repositorio._Pessoas.Parameters.Senha_pes.Size, True, True))
                .PreencherCampo(campos.ListaCampo(15), New Campo(Enumeradores.TipoDoCampo.Texto, Talledex.UAU.Repositorio._Pessoas.Parameters.CNAE_pes.Size, True, True))
                .PreencherCampo(campos.ListaCampo(16), New Campo(Enumeradores.TipoDoCampo.Data, Talledex.UAU.Repositorio._Pessoas.Parameters.DataCadPortal_pes.Size, True, True))
                .PreencherCampo(campos.ListaCampo(17), New Campo(Enumeradores.TipoDoCampo.Texto, Talledex.UAU.Repositorio._Pessoas.Parameters.InscrMunic_pes.Size, True, True))
                ' Both flags share campoIEPessoa, so they are always equal for this entry, unlike
                ' the fixed pairs used for the other columns.
                .PreencherCampo(campos.ListaCampo(18), New Campo(Enumeradores.TipoDoCampo.Texto, Talledex.UAU.Repositorio._Pessoas.Parameters.Inscrest_pes.Size, campoIEPessoa, campoIEPessoa))
                .PreencherCampo(campos.ListaCampo(19), New Campo(Enumeradores.TipoDoCampo.Data, Talledex.UAU.Repositorio._Pessoas.Parameters.Dtnasc_pes.Size, True, True))

                ' Repeats the Cod_pes = 0 test from MontarListaDeCamposPessoa, so the sizes for
                ' positions 20 and 21 come from the same columns that were placed there. For a new
                ' record these are Dtcad_pes and UsrCad_pes; otherwise they are DataAlt_pes and
                ' UsrAlt_pes.
                If pes.Cod_pes = 0 Then

                    .PreencherCampo(campos.ListaCampo(20), New Campo(Enumeradores.TipoDoCampo.Data, Talledex.UAU.Repositorio._Pessoas.Parameters.Dtcad_pes.Size, False, False))
                    .PreencherCampo(campos.ListaCampo(21), New Campo(Enumeradores.TipoDoCampo.Texto, Talledex.UAU.Repositorio._Pessoas.Parameters.UsrCad_pes.Size, False, False))

                Else
                    .PreencherCampo(campos.ListaCampo(20), New Campo(Enumeradores.TipoDoCampo.Data, Talledex.UAU.Repositorio._Pessoas.Parameters.DataAlt_pes.Size, False, False))
                    .PreencherCampo(campos.ListaCampo(21), New Campo(Enumeradores.TipoDoCampo.Texto, Talledex.UAU.Repositorio._Pessoas.Parameters.UsrAlt_pes.Size, False, False))
                End If
            End With

            Return campos

        Catch ex As Exception
            ' Rethrows unchanged, so any failure in the list building or in filling the entries
            ' reaches the caller with its original stack trace.
            Throw
        End Try


    End Function

#End Region

End Class
