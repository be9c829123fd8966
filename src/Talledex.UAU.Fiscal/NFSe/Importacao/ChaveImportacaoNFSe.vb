' Splits an NFS-e access key string into a municipality IBGE code, a supplier document and an
' invoice number, or builds a key from those parts. The results are kept in read-only properties,
' and OperacaoValida flags whether the last call succeeded. Two key layouts are told apart by
' length alone: a 40-character one (7 IBGE + 18 supplier + 15 number) and a 50-character one. Each
' method that returns normally overwrites all five fields, so the properties describe only the
' most recent call. MontarChavePorFornecedor either splits a supplied key directly or reads the
' supplier's document and city code from the database and hands them to MontarChaveNFSe.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Namespace NFSe.Importacao

    <ComClass()>
    Public Class ChaveImportacaoNFSe

        Private CodigoIBGEValue As Integer
        Private CNPJFornecedorValue As String
        Private NumeroNFSeValue As String
        Private ChaveNFSeValue As String
        ''' <summary>
        ''' Starts False and becomes True only when one of the methods completes successfully.
        ''' </summary>
        Private OperacaoValidaValue As Boolean

        Public Const TAMANHO_CHAVE_IBGE As Integer = 7
        Public Const TAMANHO_CHAVE_FORNECEDOR As Integer = 18
        Public Const TAMANHO_CHAVE_FORNECEDOR_NACIONAL As Integer = 14
        Public Const TAMANHO_CHAVE_TIPO_FORNECEDOR As Integer = 2
        Public Const TAMANHO_CHAVE_NUMERO As Integer = 15
        Public Const TAMANHO_CHAVE_NUMERO_NACIONAL As Integer = 13
        ''' <summary>
        ''' Evaluates to 40; CarregarChaveNFSe rejects any length other than this or
        ''' TAMANHO_CHAVE_NACIONAL.
        ''' </summary>
        Public Const TAMANHO_CHAVE_PADRAO As Integer = TAMANHO_CHAVE_IBGE + TAMANHO_CHAVE_FORNECEDOR + TAMANHO_CHAVE_NUMERO
        ''' <summary>
        ''' The 50-character layout is read as 7 IBGE characters, 2 supplier-type characters, 14
        ''' supplier characters and 13 number characters; the remaining 14 characters are not read
        ''' by this class.
        ''' </summary>
        Public Const TAMANHO_CHAVE_NACIONAL As Integer = 50

        Public ReadOnly Property CodigoIBGE() As Integer
            Get
                Return Me.CodigoIBGEValue
            End Get
        End Property

        Public ReadOnly Property CNPJFornecedor() As String
            Get
                Return Me.CNPJFornecedorValue
            End Get
        End Property

        Public ReadOnly Property NumeroNFSe() As String
            Get
                Return Me.NumeroNFSeValue
            End Get
        End Property

        Public ReadOnly Property ChaveNFSe() As String
            Get
                Return Me.ChaveNFSeValue
            End Get
        End Property


        Public ReadOnly Property OperacaoValida() As Boolean
            Get
                OperacaoValida = Me.OperacaoValidaValue
            End Get
        End Property

        Public Const TAGXML_CHAVE_INICIO As String = "<ChaveAcessoNfse>"
        Public Const TAGXML_CHAVE_FINAL As String = "</ChaveAcessoNfse>"


        Public Function CarregarChaveNFSe(ChaveAcessoNfse As String) As Boolean

            ' And binds tighter than OrElse, so this rejects null, empty and any length other than
            ' 40 or 50. Failure clears every field so values from an earlier call are not left
            ' behind.
            If String.IsNullOrEmpty(ChaveAcessoNfse) OrElse (ChaveAcessoNfse.Length <> TAMANHO_CHAVE_PADRAO) And (ChaveAcessoNfse.Length <> TAMANHO_CHAVE_NACIONAL) Then
                Me.CodigoIBGEValue = Nothing
                Me.CNPJFornecedorValue = String.Empty
                Me.NumeroNFSeValue = String.Empty
                Me.ChaveNFSeValue = String.Empty
                Me.OperacaoValidaValue = False
                Return False
            End If

            Me.ChaveNFSeValue = ChaveAcessoNfse

            ' The 7-character prefix is implicitly converted to Integer, so a non-numeric prefix
            ' raises InvalidCastException after ChaveNFSeValue is already set. Leading zeros are
            ' lost: "0012345" becomes 12345.
            Me.CodigoIBGEValue = ChaveAcessoNfse.Substring(0, TAMANHO_CHAVE_IBGE)
            Select Case ChaveAcessoNfse.Length
                Case TAMANHO_CHAVE_PADRAO
                    Me.CNPJFornecedorValue = ChaveAcessoNfse.Substring(TAMANHO_CHAVE_IBGE, TAMANHO_CHAVE_FORNECEDOR)
                    Me.NumeroNFSeValue = ChaveAcessoNfse.Substring(TAMANHO_CHAVE_IBGE + TAMANHO_CHAVE_FORNECEDOR)
                    If Not IsNumeric(Me.CNPJFornecedorValue) Then
                        Me.CNPJFornecedorValue = UAU.Fiscal.Utilitarios.NFUtilitarios.SomenteAlfaNumericos(Me.CNPJFornecedorValue)
                    End If
                    ' Normalises the supplier to 14 characters, because padding to 18 and then
                    ' dropping the first 4 keeps the rightmost 14. For example, if
                    ' SomenteAlfaNumericos turns "12.345.678/0001-90" into "12345678000190", this
                    ' pads it to "000012345678000190" and ends with "12345678000190". A shorter
                    ' value, such as 11 digits, comes out zero-padded to 14.
                    Me.CNPJFornecedorValue = Me.CNPJFornecedorValue.PadLeft(TAMANHO_CHAVE_FORNECEDOR, "0"c).Substring(4)
                Case TAMANHO_CHAVE_NACIONAL
                    ' Skips the 2 supplier-type characters after the IBGE code; the 14-character
                    ' supplier is taken as is, without the cleanup used for the 40-character
                    ' layout.
                    Me.CNPJFornecedorValue = ChaveAcessoNfse.Substring(TAMANHO_CHAVE_IBGE + TAMANHO_CHAVE_TIPO_FORNECEDOR, TAMANHO_CHAVE_FORNECEDOR_NACIONAL)
                    Me.NumeroNFSeValue = ChaveAcessoNfse.Substring(TAMANHO_CHAVE_IBGE + TAMANHO_CHAVE_TIPO_FORNECEDOR + TAMANHO_CHAVE_FORNECEDOR_NACIONAL, TAMANHO_CHAVE_NUMERO_NACIONAL)
            End Select

            Dim classOperacoesUAU As New NFSeUAUImportacao

            ' Both layouts pass the number through NFSeUAUImportacao.RemoverZerosEsquerda before
            ' storing it, while ChaveNFSe keeps the original key text.
            Me.NumeroNFSeValue = classOperacoesUAU.RemoverZerosEsquerda(Me.NumeroNFSeValue)

            Me.OperacaoValidaValue = True
            Return True
        End Function

        Public Function MontarChaveNFSe(CodigoIBGE As Integer, CnpjFornecedor As String, NumeroNFSe As String, chaveNFSe As String) As Boolean
            ' Comparing CodigoIBGE with Nothing compares it with 0, so a zero code fails the same
            ' way as an empty supplier or number.
            If String.IsNullOrEmpty(CnpjFornecedor) OrElse String.IsNullOrEmpty(NumeroNFSe) OrElse CodigoIBGE = Nothing Then
                Me.CodigoIBGEValue = Nothing
                Me.CNPJFornecedorValue = String.Empty
                Me.NumeroNFSeValue = String.Empty
                Me.ChaveNFSeValue = String.Empty
                Me.OperacaoValidaValue = False
                Return False
            Else
                Me.CodigoIBGEValue = CodigoIBGE
                Me.CNPJFornecedorValue = CnpjFornecedor
                Me.NumeroNFSeValue = NumeroNFSe
                ' PadLeft only widens, so over-long parts give a key longer than 40 characters,
                ' which CarregarChaveNFSe would reject. For example, 3550308, "12345678000190" and
                ' "123" give "3550308" + "000012345678000190" + "000000000000123" (40 characters).
                ' Unlike CarregarChaveNFSe, the supplier and number are stored exactly as passed.
                Me.ChaveNFSeValue = CodigoIBGE.ToString.PadLeft(TAMANHO_CHAVE_IBGE, "0") +
                                    CnpjFornecedor.PadLeft(TAMANHO_CHAVE_FORNECEDOR, "0") +
                                    NumeroNFSe.PadLeft(TAMANHO_CHAVE_NUMERO, "0")
                Me.OperacaoValidaValue = True
                Return True
            End If

        End Function

        ''' <summary>
        ''' Resolves a key for the supplier with person code cod_pes. A chaveNFSe of 40 or 50
        ''' characters is split directly and no query runs; an empty key or one of any other length
        ''' falls through to the database lookup.
        ''' </summary>
        Public Function MontarChavePorFornecedor(cod_pes As Integer, NumeroNFSe As String, chaveNFSe As String) As Boolean

            Try
                Dim objPessoa As New Repositorio.Pessoas

                If Not String.IsNullOrEmpty(chaveNFSe) Then
                    Select Case chaveNFSe.Length
                        Case TAMANHO_CHAVE_PADRAO
                            ' Splitting a given key leaves the IBGE code at 0. In this layout the
                            ' supplier keeps all 18 characters and the number keeps its leading
                            ' zeros, unlike in CarregarChaveNFSe.
                            Me.CodigoIBGEValue = Nothing
                            Me.CNPJFornecedorValue = chaveNFSe.Substring(TAMANHO_CHAVE_IBGE, TAMANHO_CHAVE_FORNECEDOR)
                            Me.NumeroNFSeValue = chaveNFSe.Substring(TAMANHO_CHAVE_IBGE + TAMANHO_CHAVE_FORNECEDOR)
                            Me.ChaveNFSeValue = chaveNFSe
                            Me.OperacaoValidaValue = True
                            Return True
                        Case TAMANHO_CHAVE_NACIONAL
                            Me.CodigoIBGEValue = Nothing
                            Me.CNPJFornecedorValue = chaveNFSe.Substring(TAMANHO_CHAVE_IBGE + TAMANHO_CHAVE_TIPO_FORNECEDOR, TAMANHO_CHAVE_FORNECEDOR_NACIONAL)
                            Me.NumeroNFSeValue = chaveNFSe.Substring(TAMANHO_CHAVE_IBGE + TAMANHO_CHAVE_TIPO_FORNECEDOR + TAMANHO_CHAVE_FORNECEDOR_NACIONAL, TAMANHO_CHAVE_NUMERO_NACIONAL)
                            Me.ChaveNFSeValue = chaveNFSe
                            Me.OperacaoValidaValue = True
                            Return True
                    End Select
                End If

                objPessoa.Query.AddResultColumn(Repositorio.Pessoas.ColumnNames.Cpf_pes, Repositorio.Pessoas.ColumnNames.Cpf_pes)

                ' Prefers the IBGE code from the address subquery, whose city is reached through
                ' the neighbourhood, and falls back to the city linked directly by the address's
                ' NumCid_pend, which is joined below.
                objPessoa.Query.AddResultExpression("COALESCE(PesEndereco.CodIBGE_cid, Cidades.CodIBGE_cid)", Repositorio.Cidades.ColumnNames.CodIBGE_cid)

                ' Subquery over addresses with Tipo_pend = 0 that resolves each address's city
                ' through LogBairro and Bairro; its generated SQL is joined into the person query
                ' under the PesEndereco name.
                Dim objPesEndereco As New Repositorio.PesEndereco
                objPesEndereco.Query.AddResultColumn(Repositorio.PesEndereco.ColumnNames.CodPes_pend)
                objPesEndereco.Query.AddResultColumn(Repositorio.PesEndereco.ColumnNames.NumCid_pend)
                objPesEndereco.Query.AddResultColumn(Repositorio.Cidades.ColumnNames.CodIBGE_cid)

                objPesEndereco.Joins.Add(Repositorio.LogBairro.SchemaName, JoinParameter.enumJoinType.LeftOuter)
                objPesEndereco.Joins(Repositorio.LogBairro.SchemaName).NumBrr_pend.JoinColumn = Repositorio.LogBairro.ColumnNames.NumBrr_logBrr
                objPesEndereco.Joins(Repositorio.LogBairro.SchemaName).NumLogr_pend.JoinColumn = Repositorio.LogBairro.ColumnNames.NumLogr_logBrr
                objPesEndereco.Joins.Add(Repositorio.Logradouro.SchemaName, JoinParameter.enumJoinType.LeftOuter)
                objPesEndereco.Joins(Repositorio.Logradouro.SchemaName).AddJoinCondition(objPesEndereco.Joins(Repositorio.LogBairro.SchemaName), Repositorio._LogBairro.Parameters.NumLogr_logBrr).JoinColumn = Repositorio.Logradouro.ColumnNames.Num_logr
                objPesEndereco.Joins.Add(Repositorio.Bairro.SchemaName, JoinParameter.enumJoinType.LeftOuter)
                objPesEndereco.Joins(Repositorio.Bairro.SchemaName).AddJoinCondition(objPesEndereco.Joins(Repositorio.LogBairro.SchemaName), Repositorio._LogBairro.Parameters.NumBrr_logBrr).JoinColumn = Repositorio.Bairro.ColumnNames.Num_brr
                objPesEndereco.Joins.Add(Repositorio.Cidades.SchemaName, JoinParameter.enumJoinType.LeftOuter)
                objPesEndereco.Joins(Repositorio.Cidades.SchemaName).AddJoinCondition(objPesEndereco.Joins(Repositorio.Bairro.SchemaName), Repositorio._Bairro.Parameters.NumCid_brr).JoinColumn = Repositorio.Cidades.ColumnNames.Num_cid
                objPesEndereco.Where.Tipo_pend.UseParameter = False
                objPesEndereco.Where.Tipo_pend.Value = 0

                objPessoa.Joins.Add(objPesEndereco.Query.GenerateSQL("AND"), Repositorio.PesEndereco.SchemaName, JoinParameter.enumJoinType.LeftOuter, True)
                objPessoa.Joins(Repositorio.PesEndereco.SchemaName).Cod_pes.JoinColumn = Repositorio.PesEndereco.ColumnNames.CodPes_pend
                objPessoa.Joins.Add(Repositorio.Cidades.SchemaName, JoinParameter.enumJoinType.LeftOuter)
                objPessoa.Joins(Repositorio.Cidades.SchemaName).AddJoinCondition(objPessoa.Joins(Repositorio.PesEndereco.SchemaName), Repositorio._PesEndereco.Parameters.NumCid_pend).JoinColumn = Repositorio.Cidades.ColumnNames.Num_cid

                objPessoa.Where.Cod_pes.Value = cod_pes
                ' Only the current row of DefaultView is inspected after loading.
                objPessoa.Query.Load("AND")

                ' OrElse short-circuits, so the DBNull checks run before the comparisons with
                ' empty text. A missing person, city code or document clears all fields and
                ' returns False.
                If objPessoa.DefaultView.EOF OrElse IsDBNull(objPessoa.DefaultView.Fields(Repositorio.Cidades.ColumnNames.CodIBGE_cid).Value) OrElse IsDBNull(objPessoa.DefaultView.Fields(Repositorio.Pessoas.ColumnNames.Cpf_pes).Value) OrElse objPessoa.DefaultView.Fields(Repositorio.Cidades.ColumnNames.CodIBGE_cid).Value = "" OrElse objPessoa.DefaultView.Fields(Repositorio.Pessoas.ColumnNames.Cpf_pes).Value = "" Then

                    Me.CodigoIBGEValue = Nothing
                    Me.CNPJFornecedorValue = String.Empty
                    Me.NumeroNFSeValue = String.Empty
                    Me.ChaveNFSeValue = String.Empty
                    Me.OperacaoValidaValue = False
                    Return False

                Else

                    ' The city code is implicitly converted to Integer and Cpf_pes serves as the
                    ' supplier document, so the final key and its validity come from
                    ' MontarChaveNFSe.
                    Return Me.MontarChaveNFSe(objPessoa.DefaultView.Fields(Repositorio.Cidades.ColumnNames.CodIBGE_cid).Value, objPessoa.DefaultView.Fields(Repositorio.Pessoas.ColumnNames.Cpf_pes).Value, NumeroNFSe, chaveNFSe)

                End If

            Catch ex As Exception
                ' Rethrows and keeps the original stack trace; the lookup path writes no fields
                ' before the query runs, so the earlier values stay as they were.
                Throw
            End Try

        End Function

    End Class
End Namespace
