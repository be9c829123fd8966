Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

''' <summary>
''' Settings and caches shared by the installment calculations of one environment
''' (AmbienteCalcVendas): the interest rate mode, the due-date rules by code, the companies that use
''' the general holidays, and the shared index plan and index value managers.
''' </summary>
Public Class clsGlobaisParcelas

    Public Property ConnectionUAU As UAUADODB.Connection

    ''' <summary>Interest rate mode; "7" cuts rates to Single precision (RotinasMath.ConverterSngDbl).</summary>
    Public Property gstrTaxaJuros As String = ""

    ''' <summary>"Sim" when an installment paid on the next working day goes without charges.</summary>
    Public Property gstrReceberSemEncargosProximoDiaUtil As String = ""

    ''' <summary>Due-date rules by upper-cased code; a code with no entry reads Nothing.</summary>
    Public Property ListaTvenc As New Hashtable

    ''' <summary>Companies that use the general holidays, as five-digit strings in order, in column 0.</summary>
    Public Property VetEmpFerGeral As New XArrayNet

    Private gerPlanoIndexadorValue As GerPlanoIndexador
    Private gerValIdxValue As GerValIdx

    Public Function GetGerPlanoIndexador() As GerPlanoIndexador
        Return gerPlanoIndexadorValue
    End Function

    Public Sub SetGerPlanoIndexador(value As GerPlanoIndexador)
        gerPlanoIndexadorValue = value
    End Sub

    Public Function GetGerValIdx() As GerValIdx
        Return gerValIdxValue
    End Function

    Public Sub SetGerValIdx(value As GerValIdx)
        gerValIdxValue = value
    End Sub

    ''' <summary>
    ''' Loads the due-date rules and the companies set to use the general holidays
    ''' (configuration WFeriadoGeral, items "Emp" and the company code).
    ''' </summary>
    Public Sub Carregar()
        Dim tipoVenc As TipoVenc = New GerTipoVencimento().ConsultarTipoVencimento()
        ListaTvenc = New Hashtable
        Do While Not tipoVenc.DefaultView.EOF
            ListaTvenc(tipoVenc.Cod_tv.ToUpper) = tipoVenc.GetInfoData()
            tipoVenc.MoveNext()
        Loop

        Dim config As New ConfigGerais()
        config.Query.AddResultColumn("Item_cfg")
        config.Where.Configuracao_cfg.Value = "WFeriadoGeral"
        Dim empresas As New List(Of String)
        If config.Query.Load() Then
            Do While Not config.DefaultView.EOF
                Dim item As String = config.Item_cfg & ""
                If item.StartsWith("Emp", StringComparison.OrdinalIgnoreCase) AndAlso IsNumeric(item.Substring(3)) Then
                    empresas.Add(CInt(item.Substring(3)).ToString("00000"))
                End If
                config.MoveNext()
            Loop
        End If
        empresas.Sort(StringComparer.Ordinal)
        VetEmpFerGeral = New XArrayNet
        VetEmpFerGeral.ReDim(0, empresas.Count - 1, 0, 0)
        For i As Integer = 0 To empresas.Count - 1
            VetEmpFerGeral(i, 0) = empresas(i)
        Next
    End Sub

End Class
