' Helpers for fiscal code: GTIN check-digit validation, version strings from the executing
' assembly's file, chart-of-accounts lookups and CPF/CEI/CNPJ formatting. The lookups use the
' Repositorio query classes PlanoContas, MascaraGeralEmpresa and PlanoContasProxAno.
' ValidarContaContabilPorAno calls BusarMascaraPlanoDeConta once per year step to get the mask
' number it then matches in the year-to-year account table.
Imports System.Reflection
Imports Talledex.UAU.Repositorio

Namespace Utilitarios
<ComClass()>
Public Class UAUFiscalUtilitarios

    ''' <summary>
    ''' Values equal the digit count, which lets CodigoBarrasGTINeValido pick the type by comparing
    ''' with the code length.
    ''' </summary>
    Public Enum TipoCodigoBarrasGTIN
        Indefinido = 0
        GTIN_8 = 8
        GTIN_12 = 12
        GTIN_13 = 13
        GTIN_14 = 14
    End Enum

    Public Function CodigoBarrasGTINeValido(CodigoBarras As String,
                                            Optional Tipo As TipoCodigoBarrasGTIN = UAUFiscalUtilitarios.TipoCodigoBarrasGTIN.Indefinido) As Boolean
        Try
            Dim CodigoBarrasLocal As String = ""
            ' Dots are ignored and any other non-digit rejects the code; a Nothing argument throws
            ' and is rethrown.
            For Each c As Char In CodigoBarras
                If Char.IsNumber(c) = False AndAlso c <> CChar(".") Then
                    Return False
                End If
                If c <> CChar(".") Then
                    CodigoBarrasLocal += c
                End If
            Next
            Dim Total As Double
            Dim TotalDezenasPesoUm As Double
            Dim PesoMultiplicador As Integer
            Dim TipoAvaliado As TipoCodigoBarrasGTIN = Tipo
            If Tipo = TipoCodigoBarrasGTIN.Indefinido Then
                ' tenta encontrar o tipo.
                For Each Tp As TipoCodigoBarrasGTIN In [Enum].GetValues(GetType(TipoCodigoBarrasGTIN))
                    ' Indefinido (0) matches only an empty code, which the next check rejects.
                    If Tp = CodigoBarrasLocal.Length Then
                        TipoAvaliado = Tp
                        Exit For
                    End If
                Next
            End If
            ' An explicit Tipo must match the digit count exactly.
            If TipoAvaliado = TipoCodigoBarrasGTIN.Indefinido OrElse CodigoBarrasLocal.Length <> TipoAvaliado Then
                Return False
            End If
            Total = 0
            TotalDezenasPesoUm = 0

            ' Weights alternate 3 and 1 counting from the digit next to the check digit, so even
            ' lengths start with 3 and GTIN-13 starts with 1.
            Select Case TipoAvaliado
                Case TipoCodigoBarrasGTIN.GTIN_8, TipoCodigoBarrasGTIN.GTIN_12, TipoCodigoBarrasGTIN.GTIN_14
                    PesoMultiplicador = 3
                Case TipoCodigoBarrasGTIN.GTIN_13
                    PesoMultiplicador = 1
            End Select

            ' Covers every digit but the last, which is the check digit.
            For I As Integer = 0 To TipoAvaliado - 2
                Total += Integer.Parse(CodigoBarrasLocal(I)) * PesoMultiplicador
                If (PesoMultiplicador = 3) Then
                    PesoMultiplicador = 1
                Else
                    PesoMultiplicador = 3
                End If
            Next
            ' An all-zero payload is rejected even though its check digit 0 would otherwise match.
            If Total = 0 Then
                Return False
            End If
            ' Yields (10 - Total mod 10) mod 10 through floating point, and Math.Round absorbs
            ' rounding noise. Example 4006381333931: the first twelve digits weighted 1,3,1,3...
            ' sum to 89, 1 - 0.9 gives 0.1, times 10 is 1, matching the last digit.
            TotalDezenasPesoUm = (1 - ((Total / 10) - (Total \ 10))) * 10 Mod 10
            ' The one-character string is compared numerically with the computed digit.
            If CodigoBarrasLocal.Substring(TipoAvaliado - 1, 1) = Math.Round(TotalDezenasPesoUm) Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function Versao() As String
        Dim attributes As FileVersionInfo = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)
        Return attributes.FileVersion
    End Function

    Public Function VersaoReduzida() As String
        Dim attributes As FileVersionInfo = FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)
        Dim Values() As String = attributes.FileVersion.Split(CChar("."))
        If Values.Length > 1 Then
            Return Values(0) & "." & Values(1).PadLeft(2, "0"c)
        Else
            Return Values(0)
        End If
    End Function

    ''' <summary>
    ''' Returns the mask number of the account in the given year and company, or 0 when no row
    ''' matches; callers treat 0 as not found.
    ''' </summary>
    Public Function BusarMascaraPlanoDeConta(CodigoEmpresa As Integer, AnoCompetencia As Integer, ContaContabil As String) As Integer
        Dim pc As New PlanoContas
        Dim mge As New MascaraGeralEmpresa
        Try
            With pc
                .Query.AddResultColumn(PlanoContas.ColumnNames.NumMsc_plc)
                ' The join pairs mask number and year, so the mask must exist for the same year as
                ' the account.
                .Joins.Add(MascaraGeralEmpresa.TableName, DAL.JoinParameter.enumJoinType.InnerJoin)

                .Joins(MascaraGeralEmpresa.TableName).NumMsc_plc.JoinColumn = MascaraGeralEmpresa.ColumnNames.NumMsc_mge
                .Joins(MascaraGeralEmpresa.TableName).Ano_plc.JoinColumn = MascaraGeralEmpresa.ColumnNames.Ano_mge

                .Where.Ano_plc.UseParameter = False
                .Where.Ano_plc.Value = AnoCompetencia
                .Where.Conta_plc.UseParameter = False
                ' Values are set as literals rather than parameters, so the account is wrapped in
                ' quotes with apostrophes doubled to keep it inside the SQL string.
                .Where.Conta_plc.Value = "'" & Replace(ContaContabil, "'", "''") & "'"

            End With
            With mge
                .Where.Empresa_mge.UseParameter = False
                .Where.Empresa_mge.Value = CodigoEmpresa
                ' The company filter belongs to the joined table but is added to the PlanoContas
                ' query so all conditions run in one statement joined by AND.
                pc.Query.AddWhereParemeter(.Where.Empresa_mge)
            End With
            pc.Query.Load("AND")
            If pc.DefaultView.EOF Then
                Return 0
            Else
                Return CInt(pc.DefaultView.Fields(PlanoContas.ColumnNames.NumMsc_plc).Value)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Translates an account between the plan of DataAtual's year and that of DataPlanoConta's
    ''' year, one year per step, returning String.Empty as soon as a step has no mapping. The year
    ''' gap comes from DateDiff, which counts calendar-year boundaries, so only the years matter.
    ''' </summary>
    Public Function ValidarContaContabilPorAno(DataAtual As Date, DataPlanoConta As Date, CodigoEmpresa As Integer, ContaContabil As String) As String
        Dim ppa As New PlanoContasProxAno
        Dim VariacaoDeAnos As Integer = DateDiff(DateInterval.Year, DataPlanoConta, DataAtual)
        Dim NovaDataLocal As Date = DataAtual
        Dim NumeroMascara As Integer = 0
        Dim VariadorAno As Short = 1
        Dim NovoAno As Short = 0
        Try
            Dim TotalRegistros As Integer
            ' Same year: only checks that the account has a mask; a mask number of 0 is read as
            ' missing.
            If VariacaoDeAnos.Equals(0) Then
                TotalRegistros = BusarMascaraPlanoDeConta(CodigoEmpresa, DataAtual.Year, ContaContabil)
                If TotalRegistros.Equals(0) Then
                    Return String.Empty
                Else
                    Return ContaContabil
                End If
            End If
            With ppa
                ' The company filter is set once; the other Where values are overwritten each step
                ' and reused by the next Load.
                .Where.Empresa_ppa.UseParameter = False
                .Where.Empresa_ppa.Value = CodigoEmpresa
                If DataAtual > DataPlanoConta Then
                    ' Progressão.
                    NovoAno = CShort(DataAtual.Year)
                    VariadorAno = -1
                    ' Backward: each step finds the row whose next-year side is the current
                    ' account and takes its previous-year ContaPlc_ppa. Example: DataPlanoConta
                    ' two years before DataAtual (year Y) runs two steps, looking up Y and then
                    ' Y-1, and returns the account in Y-2 terms.
                    For I As Integer = 1 To VariacaoDeAnos
                        NumeroMascara = BusarMascaraPlanoDeConta(CodigoEmpresa, NovoAno, ContaContabil)
                        With ppa
                            .Where.ProxAno_ppa.UseParameter = False
                            .Where.ProxAno_ppa.Value = NovoAno
                            .Where.ProxNumMsc_ppa.UseParameter = False
                            .Where.ProxNumMsc_ppa.Value = NumeroMascara
                            .Where.ProxContaPlc_ppa.UseParameter = False
                            .Where.ProxContaPlc_ppa.Value = "'" & Replace(ContaContabil, "'", "''") & "'"
                            .Query.Load("AND")
                            If ppa.DefaultView.EOF Then
                                Return String.Empty
                            Else
                                ' Executa o para encontrar o próximo código.
                                ContaContabil = CStr(ppa.DefaultView.Fields("ContaPlc_ppa").Value)
                                ' Roda a data de hoje para trás e pega a conta próximo ano, a primeira e a que eu estou consultando.
                                NovaDataLocal = DataAtual.AddYears(VariadorAno)
                                ' VariadorAno grows more negative so the next step uses DataAtual
                                ' minus one more year.
                                VariadorAno -= 1
                                NovoAno = CShort(NovaDataLocal.Year)
                            End If
                        End With
                    Next
                Else
                    ' Regressão.
                    NovoAno = CShort(DataAtual.Year)
                    ' Forward: VariacaoDeAnos is negative, so this runs its absolute value times,
                    ' matching the current account on the base-year side and taking
                    ' ProxContaPlc_ppa; with a gap of -2 it looks up Y and then Y+1.
                    For I As Integer = VariacaoDeAnos To -1
                        NumeroMascara = BusarMascaraPlanoDeConta(CodigoEmpresa, NovoAno, ContaContabil)
                        With ppa
                            .Where.Ano_ppa.UseParameter = False
                            .Where.Ano_ppa.Value = NovoAno
                            .Where.NumMsc_ppa.UseParameter = False
                            .Where.NumMsc_ppa.Value = NumeroMascara
                            .Where.ContaPlc_ppa.UseParameter = False
                            .Where.ContaPlc_ppa.Value = "'" & Replace(ContaContabil, "'", "''") & "'"
                            .Query.Load("AND")
                            If ppa.DefaultView.EOF Then
                                Return String.Empty
                            Else
                                ' Executa o para encontrar o próximo código.
                                ContaContabil = CStr(ppa.DefaultView.Fields("ProxContaPlc_ppa").Value)
                                ' Roda a data de hoje para trás e pega a conta próximo ano, a primeira e a que eu estou consultando.
                                NovaDataLocal = DataAtual.AddYears(VariadorAno)
                                ' The year is taken before VariadorAno grows, so successive steps
                                ' use Y, Y+1, Y+2.
                                NovoAno = CShort(NovaDataLocal.Year)
                                VariadorAno += 1
                            End If
                        End With
                    Next
                End If
                Return ContaContabil
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' tipo 0 uses the 11-digit CPF mask, and 1 and 2 share the 14-digit mask; any other value
    ''' leaves Mask empty and prints the bare number. Nothing compares equal to "" in Visual Basic,
    ''' so it returns "" too.
    ''' </summary>
    Public Function FormatarCpfCnpjCei(ByVal cpfCnpjCei As String, ByVal tipo As Byte) As String
        ' Tipo:
        '   0 - CPF
        '   1 - CEI
        '   2 - CNPJ
        Try
            Dim Mask As String = ""
            If cpfCnpjCei = "" Then
                Return ""
            End If
            Select Case tipo
                Case 0
                    Mask = "000\.000\.000-00"
                Case 1
                    Mask = "00\.000\.000\/0000-00"
                Case 2
                    Mask = "00\.000\.000\/0000-00"
            End Select
            ' Input must be digits only, or Convert.ToUInt64 throws and the error is rethrown. The
            ' 0 placeholders restore leading zeros, e.g. "01234567890" with tipo 0 becomes
            ' "012.345.678-90", and the backslashes keep the dots literal instead of decimal
            ' points.
            Return Convert.ToUInt64(cpfCnpjCei).ToString(Mask)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
End Namespace
