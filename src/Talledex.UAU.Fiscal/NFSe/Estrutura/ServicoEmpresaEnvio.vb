' Loads one company's registration and address data into a Talledex.Pessoa, which the EmpresaEscr
' property exposes. The data comes from the recordset returned by GerEmpresas.ConsultarEmpresa.
' All the work happens in the constructor: it runs the query, then PreencherTodasColunas calls one
' loader per field group against the current row. Each loader asks ValidarValor for a column,
' passing a sentinel default. It copies the value and sets the matching Specified flag only when
' something other than that sentinel comes back. Fields that are not found therefore stay unset
' instead of holding empty strings or -1.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal.NFSe.Estrutura
Imports System

Namespace NFSe.Estrutura
    ''' <summary>
    ''' Classe voltada ao preenchimento dos dados da Empresa
    ''' </summary>
    Public Class ServicoEmpresaEnvio
        ''' <summary>
        ''' The result object is created before the query runs, so EmpresaEscr returns a Pessoa with
        ''' nothing Specified even when the company is not found.
        ''' </summary>
        Private EmpresaEscrValue As Talledex.Pessoa
        ''' <summary>
        ''' Query result read by ValidarValor; only the row it is positioned on is ever used.
        ''' </summary>
        Private RecordsetEmpresa As UAUADODB.Recordset
        Sub New(ByVal EmpresaEscr_nf As Integer)
            Dim objEmpresa As New GerEmpresas
            EmpresaEscrValue = New Talledex.Pessoa()
            RecordsetEmpresa = objEmpresa.ConsultarEmpresa(EmpresaEscr_nf)
            ' Must run after RecordsetEmpresa is assigned, because every loader reads it through
            ' ValidarValor.
            PreencherTodasColunas()
        End Sub
        ''' <summary>
        ''' Responsável pela validação dos valores recebidos dos recordsets
        ''' </summary>
        ''' <param name="coluna">Coluna a ser validada</param>
        ''' <param name="retorno">Valor que será modificado para o valor da coluna caso validado</param>
        ''' <param name="SoNumeros">Caso True, indica que deve ser validado apenas os numeros, provavelmente a coluna representa um</param>
        Private Function ValidarValor(ByVal coluna As MensagensServicosNFSe, ByVal retorno As Object, Optional ByVal SoNumeros As Boolean = False) As Object
            ' The column name is the enum member's name as text, so renaming a
            ' MensagensServicosNFSe member changes which column is read.
            Dim Valor As Object = RecordsetEmpresa.Fields(coluna.ToString).Value
            ' The runtime type of the default selects the conversion target, so retorno must not
            ' be Nothing or GetType throws. On success the value in Valor is returned, passed
            ' through SomenteNumeros when SoNumeros is set. On failure the caller's default is
            ' returned unchanged, and that is what each loader compares against.
            If Utilitarios.NFUtilitarios.ConverterValor(retorno.GetType, Valor, Valor) Then
                If SoNumeros Then
                    Valor = Utilitarios.NFUtilitarios.SomenteNumeros(Valor)
                End If
            Else
                Valor = retorno
            End If
            Return Valor
        End Function

        Public ReadOnly Property EmpresaEscr() As Talledex.Pessoa
            Get
                Return EmpresaEscrValue
            End Get
        End Property
        Private Sub PreencherTodasColunas()
            ' A missing recordset, or one already at EOF (for example an unknown company code),
            ' loads nothing and leaves EmpresaEscr empty.
            If RecordsetEmpresa IsNot Nothing AndAlso Not RecordsetEmpresa.EOF Then
                CarregarChavesEmpresa()
                CarregarCNPJEmpresa()
                CarregarInscricaoEstadualEmpresa()
                CarregarInscricaoMunicipalEmpresa()
                CarregarEnderecoEmpresa()
                CarregarNumeroEnderecoEmpresa()
                CarregarBairroEnderecoEmpresa()
                CarregarCidadeEnderecoEmpresa()
                CarregarNumeroCidadeEnderecoEmpresa()
                CarregarEstadoEnderecoEmpresa()
                CarregarCepEnderecoEmpresa()
                CarregarCodigoIBGEEmpresa()
                CarregarCodigoMunicipioEmpresa()
                CarregarCodigoSIAFEmpresa()
            End If
        End Sub

        Private Sub CarregarChavesEmpresa()
            ' ValorPadrao is Object so it can be reused for the string default below, which makes
            ' the comparisons late-bound. A company code that really is -1 cannot be told apart
            ' from a missing one, so it is skipped.
            Dim ValorPadrao As Object = -1
            Dim Valor As Object = ValidarValor(MensagensServicosNFSe.Codigo_emp, CInt(ValorPadrao))
            If Not Valor = ValorPadrao Then
                EmpresaEscr.Codigo = Valor
                EmpresaEscr.CodigoSpecified = True
            End If
            ValorPadrao = ""
            Valor = ValidarValor(MensagensServicosNFSe.Desc_emp, CStr(ValorPadrao))
            If Not Valor = ValorPadrao Then
                EmpresaEscr.Nome = Valor
                EmpresaEscr.NomeSpecified = True
            End If
        End Sub
        Private Sub CarregarCNPJEmpresa()
            Dim ValorPadrao As String = ""
            Dim TipoInsc_emp As Integer = -1
            ' The document number is reduced to digits, and the inscription type column decides
            ' whether the number is used at all.
            Dim Valor As Object = ValidarValor(MensagensServicosNFSe.CGC_emp, ValorPadrao, True)
            Dim Tipo As Integer = ValidarValor(MensagensServicosNFSe.TipoInsc_emp, TipoInsc_emp)
            ' Both conditions must hold: a non-empty number and a type of 0 or 1. With Tipo = 2,
            ' or a missing type that falls back to -1, neither CNPJCPF nor TipoInsc is set, even
            ' when the number exists.
            If Not Valor = ValorPadrao And (Tipo = 0 OrElse Tipo = 1) Then
                EmpresaEscr.CNPJCPF = Valor
                EmpresaEscr.CNPJCPFSpecified = True
                ' Tipo is already limited to 0 or 1 here, so the narrowing to Byte cannot
                ' overflow.
                EmpresaEscr.TipoInsc = CByte(Tipo)
                EmpresaEscr.TipoInscSpecified = True
            End If
        End Sub

        Private Sub CarregarInscricaoEstadualEmpresa()
            Dim ValorPadrao As String = ""
            Dim Valor As Object = ValidarValor(MensagensServicosNFSe.IE_emp, ValorPadrao, True)
            If Not Valor = ValorPadrao Then
                EmpresaEscr.IE = Valor
                EmpresaEscr.IESpecified = True
            End If
        End Sub

        Private Sub CarregarInscricaoMunicipalEmpresa()
            Dim ValorPadrao As String = ""
            ' The municipal registration is kept as stored, unlike the state registration and the
            ' CNPJ, which are reduced to digits.
            Dim Valor As Object = ValidarValor(MensagensServicosNFSe.InscrMunic_emp, ValorPadrao)
            If Not Valor = ValorPadrao Then
                EmpresaEscr.InscrMunic = Valor
                EmpresaEscr.InscrMunicSpecified = True
            End If
        End Sub

        Private Sub CarregarEnderecoEmpresa()
            Dim ValorPadrao As String = ""
            Dim Valor As Object = ValidarValor(MensagensServicosNFSe.Endereco_emp, ValorPadrao)
            If Not Valor = ValorPadrao Then
                ' Each address loader sets EnderecoSpecified on its own, so the address counts as
                ' present once any single part is found. Endereco must already exist on the
                ' Pessoa, because it is never created in this class.
                EmpresaEscr.EnderecoSpecified = True
                EmpresaEscr.Endereco.xy = Valor
                EmpresaEscr.Endereco.EnderecoSpecified = True
            End If
        End Sub
        Private Sub CarregarNumeroEnderecoEmpresa()
            Dim ValorPadrao As String = ""
            Dim Valor As Object = ValidarValor(MensagensServicosNFSe.NumEnd_emp, ValorPadrao)
            If Not Valor = ValorPadrao Then
                EmpresaEscr.EnderecoSpecified = True
                EmpresaEscr.Endereco.Numero = Valor
                EmpresaEscr.Endereco.NumeroSpecified = True
            End If
        End Sub
        Private Sub CarregarBairroEnderecoEmpresa()
            Dim ValorPadrao As String = ""
            Dim Valor As Object = ValidarValor(MensagensServicosNFSe.Setor_emp, ValorPadrao)
            If Not Valor = ValorPadrao Then
                EmpresaEscr.EnderecoSpecified = True
                EmpresaEscr.Endereco.Bairro = Valor
                EmpresaEscr.Endereco.BairroSpecified = True
            End If
        End Sub
        Private Sub CarregarCidadeEnderecoEmpresa()
            Dim ValorPadrao As String = ""
            Dim Valor As Object = ValidarValor(MensagensServicosNFSe.Cidade_emp, ValorPadrao)
            If Not Valor = ValorPadrao Then
                EmpresaEscr.EnderecoSpecified = True
                EmpresaEscr.Endereco.NomeCidade = Valor
                EmpresaEscr.Endereco.NomeCidadeSpecified = True
            End If
        End Sub

        Private Sub CarregarNumeroCidadeEnderecoEmpresa()
            Dim ValorPadrao As Integer = -1
            ' An integer sentinel of -1 is used here, so a missing or unconvertible city number
            ' leaves NumeroCidade unset.
            Dim Valor As Object = ValidarValor(MensagensServicosNFSe.NumCid_emp, ValorPadrao)
            If Not Valor = ValorPadrao Then
                EmpresaEscr.EnderecoSpecified = True
                EmpresaEscr.Endereco.NumeroCidade = Valor
                EmpresaEscr.Endereco.NumeroCidadeSpecified = True
            End If
        End Sub
        Private Sub CarregarEstadoEnderecoEmpresa()
            Dim ValorPadrao As String = ""
            Dim Valor As Object = ValidarValor(MensagensServicosNFSe.UF_emp, ValorPadrao)
            If Not Valor = ValorPadrao Then
                EmpresaEscr.EnderecoSpecified = True
                EmpresaEscr.Endereco.UF = Valor
                EmpresaEscr.Endereco.UFSpecified = True
            End If
        End Sub

        Private Sub CarregarCepEnderecoEmpresa()
            Dim ValorPadrao As String = ""
            ' The postal code is reduced to digits before being stored as text.
            Dim Valor As Object = ValidarValor(MensagensServicosNFSe.CEP_emp, ValorPadrao, True)
            If Not Valor = ValorPadrao Then
                EmpresaEscr.EnderecoSpecified = True
                EmpresaEscr.Endereco.CEP = Valor
                EmpresaEscr.Endereco.CEPSpecified = True
            End If
        End Sub
        Private Sub CarregarCodigoIBGEEmpresa()
            Dim ValorPadrao As Integer = -1
            ' The IBGE code is read from a city column (CodIBGE_cid) rather than a company column,
            ' with -1 as its absent marker.
            Dim Valor As Object = ValidarValor(MensagensServicosNFSe.CodIBGE_cid, ValorPadrao)
            If Not Valor = ValorPadrao Then
                EmpresaEscr.EnderecoSpecified = True
                EmpresaEscr.Endereco.CodigoIBGE = Valor
                EmpresaEscr.Endereco.CodigoIBGESpecified = True
            End If
        End Sub
        Private Sub CarregarCodigoMunicipioEmpresa()
            Dim ValorPadrao As String = ""
            ' The municipality and SIAF codes come from the Prestador columns, are reduced to
            ' digits and are stored as text.
            Dim Valor As Object = ValidarValor(MensagensServicosNFSe.Prestador_CodMunicipio_NfEnd, ValorPadrao, True)
            If Not Valor = ValorPadrao Then
                EmpresaEscr.EnderecoSpecified = True
                EmpresaEscr.Endereco.CodigoMunicipio = Valor
                EmpresaEscr.Endereco.CodigoMunicipioSpecified = True
            End If
        End Sub
        Private Sub CarregarCodigoSIAFEmpresa()
            Dim ValorPadrao As String = ""
            Dim Valor As Object = ValidarValor(MensagensServicosNFSe.Prestador_CodSIAF_NfEnd, ValorPadrao, True)
            If Not Valor = ValorPadrao Then
                EmpresaEscr.EnderecoSpecified = True
                EmpresaEscr.Endereco.CodigoSIAF = Valor
                EmpresaEscr.Endereco.CodigoSIAFSpecified = True
            End If
        End Sub

    End Class
End Namespace
