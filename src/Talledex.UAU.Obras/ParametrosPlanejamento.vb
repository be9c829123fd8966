' Holds the parameters of a planning view as a COM-visible object: flags, captions, filter
' strings, the selected months, and two lists of planning keys, one for Insumo and one for
' Servico. Callers fill the months with AddMesesSelecionados. They then read the months back
' either as a comma-separated list or as an OR condition over monthly columns. Keys are added one
' at a time with AddChavePLInsumo or AddChavePLServico and cleared with the matching Limpar
' method. The RetornarChaves methods serialise them, and they need at least one key in the list.
Imports System.Runtime.InteropServices

<ComClass()>
Public Class ParametrosPlanejamento

    ''' <summary>
    ''' COM creation needs a public parameterless constructor. Field initializers, including the two
    ''' key lists declared at the end, run before this body.
    ''' </summary>
    Public Sub New()

    End Sub

#Region "PROPRIEDADES"
    ''' <summary>
    ''' The current keys start as empty instances rather than Nothing, so callers can set their
    ''' fields straight away. They are kept apart from the key lists, and only the Limpar methods
    ''' reset the two together.
    ''' </summary>
    Private _chavePlanejamentoInsumo As ChavePlanejamento = New ChavePlanejamento
    Private _chavePlanejamentoServico As ChavePlanejamento = New ChavePlanejamento
    ''' <summary>
    ''' Backing flags for the three string-typed ComprAjuste properties at the end of this region.
    ''' </summary>
    Private _comprAjusteTotal As Boolean
    Private _comprAjustePeriodo As Boolean
    Private _comprAjusteAnterior As Boolean

    Public Property ChavePLInsumo As ChavePlanejamento
        Get
            Return _chavePlanejamentoInsumo
        End Get
        Set(value As ChavePlanejamento)
            _chavePlanejamentoInsumo = value
        End Set
    End Property

    Public Property ChavePLServico As ChavePlanejamento
        Get
            Return _chavePlanejamentoServico
        End Get
        Set(value As ChavePlanejamento)
            _chavePlanejamentoServico = value
        End Set
    End Property

    Public Property ContratoProduto As String
    Public Property CaptionSelEmpresaObra As String
    Public Property TipoVisao As Byte
    Public Property MesCaption As String
    Public Property CodEmpresa As Short
    Public Property EnumPlanTotal As Byte
    Public Property ConsultaGridPrincipal As String
    Public Property ObrasSelecionadas As String
    Public Property WhereConProd As String
    Public Property MesesSelecionados As String
    Public Property MesesASeremMostrados As String
    ''' <summary>
    ''' Written by AddMesesSelecionados and read by both month methods. Until it is set it is
    ''' Nothing, and String.Join in RetornarMesesSelecionados would then throw.
    ''' </summary>
    Public Property VetMes As String()
    Public Property ItemServSel As String
    Public Property FiltroItemServico0 As Boolean
    Public Property FiltroItemServico1 As Boolean
    Public Property PSaldo As Boolean
    Public Property PReal As Boolean
    Public Property ComprAjuste As Boolean
    Public Property EstornoCusto As Boolean
    Public Property MostrarServicoZero As Boolean
    Public Property MostrarInsumosZero As Boolean
    Public Property VisualizarInsumos As Boolean
    Public Property QtdeMesesSelecionados As Short
    Public Property ValorItem As Boolean
    Public Property CustoAnterior As Boolean
    Public Property CustoTotal As Boolean
    Public Property CustoPeriodo As Boolean

    ''' <summary>
    ''' Exposed as String but stored as Boolean. The getter returns "True" or "False". The setter
    ''' accepts those words or numeric text such as "0" or "1", and throws InvalidCastException on
    ''' anything else.
    ''' </summary>
    Public Property ComprAjusteTotal As String
        Get
            Return CStr(_comprAjusteTotal)
        End Get
        Set(value As String)
            _comprAjusteTotal = CBool(value)
        End Set
    End Property

    Public Property ComprAjustePeriodo As String
        Get
            Return CStr(_comprAjustePeriodo)
        End Get
        Set(value As String)
            _comprAjustePeriodo = CBool(value)
        End Set
    End Property

    Public Property ComprAjusteAnterior As String
        Get
            Return CStr(_comprAjusteAnterior)
        End Get
        Set(value As String)
            _comprAjusteAnterior = CBool(value)
        End Set
    End Property
#End Region

#Region "CLASSES"
    <ComClass()>
    Public Class ChavePlanejamento

        Public Sub New()
        End Sub

        Public Property Empresa As Integer
        Public Property Obra As String
        Public Property Produto As Integer
        Public Property Contrato As Integer
        Public Property Item As String
        Public Property Servico As String
        Public Property Insumo As String
        Public Property Mes As String

    End Class
#End Region

#Region "METODOS"

    ''' <summary>
    ''' Replaces the month list rather than appending to it, stripping single quotes from each
    ''' entry, so "'01/2024'" becomes "01/2024". meses is enumerated late-bound and must support For
    ''' Each.
    ''' </summary>
    Public Sub AddMesesSelecionados(meses As Object)
        Dim list As New List(Of String)
        Try
            For Each m As Object In meses
                list.Add(m.ToString().Replace("'", ""))
            Next
            _VetMes = list.ToArray()
        Catch ex As Exception
            ' Throw with no argument rethrows the exception and keeps the original stack trace.
            Throw
        End Try
    End Sub

    Public Function RetornarMesesSelecionados() As String
        Try
            Return String.Join(", ", _VetMes)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function RetornarCondicaoComMesesSelecionados() As String
        Dim strcondicao As String = ""
        Try
            For Each mes As String In _VetMes
                ' The month is reformatted as month plus year with the "/" removed, giving a column
                ' name. For example, a date in month 01 of 2024 yields "Q012024 > 0 OR ".
                ' DateTime.Parse uses the current culture.
                strcondicao += $"Q{DateTime.Parse(mes).ToString("MM/yyyy").Replace("/", "")} > 0 OR "
            Next
            ' Drops the trailing " OR ", which is four characters. With no months selected the
            ' string is empty and Substring throws ArgumentOutOfRangeException.
            RetornarCondicaoComMesesSelecionados = strcondicao.Substring(0, Len(strcondicao) - 4)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Resets both the current Insumo key and the Insumo list, so no earlier key survives.
    ''' </summary>
    Public Sub LimparChavePLInsumo()
        Try
            _chavePlanejamentoInsumo = New ChavePlanejamento
            _listChavePlanejamentoInsumo.Clear()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub LimparChavePLServico()
        Try
            _chavePlanejamentoServico = New ChavePlanejamento
            _listChavePlanejamentoServico.Clear()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Empresa arrives as Short and widens to Integer, while Mes is left unset.
    ''' </summary>
    Public Sub AddChavePLInsumo(empresa As Short, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, insumo As String)
        Try
            _listChavePlanejamentoInsumo.Add(New ChavePlanejamento With {
                .Empresa = empresa,
                .Obra = obra,
                .Produto = produto,
                .Contrato = contrato,
                .Item = item,
                .Servico = servico,
                .Insumo = insumo
            })
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Servico keys carry six fields, and Insumo stays Nothing.
    ''' </summary>
    Public Sub AddChavePLServico(empresa As Short, obra As String, produto As Integer, contrato As Integer, item As String, servico As String)
        Try
            _listChavePlanejamentoServico.Add(New ChavePlanejamento With {
                .Empresa = empresa,
                .Obra = obra,
                .Produto = produto,
                .Contrato = contrato,
                .Item = item,
                .Servico = servico
            })
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function RetornarChavesPLInsumoParaConsulta() As String
        Dim str As String = ""
        Try
            For Each h As ChavePlanejamento In _listChavePlanejamentoInsumo
                ' Fields are joined with | and keys with commas. For Empresa 1, Obra "A", Produto
                ' 2, Contrato 3, Item "01", Servico "S" and Insumo "I", this adds
                ' "1|A|2|3|01|S|I,". A Nothing string field appears as an empty segment.
                str += $"{h.Empresa}|{h.Obra}|{h.Produto}|{h.Contrato}|{h.Item}|{h.Servico}|{h.Insumo},"
            Next
            ' Removes the final comma. An empty list leaves an empty string, so Substring throws
            ' ArgumentOutOfRangeException.
            RetornarChavesPLInsumoParaConsulta = str.Substring(0, Len(str) - 1)
        Catch ex As Exception

            Throw
        End Try
    End Function

    Public Function RetornarChavesPLServicoParaConsulta() As String
        Dim str As String = ""
        Try
            For Each h As ChavePlanejamento In _listChavePlanejamentoServico
                str += $"{h.Empresa}|{h.Obra}|{h.Produto}|{h.Contrato}|{h.Item}|{h.Servico},"
            Next
            ' Trims the same way as the Insumo version and fails the same way on an empty list.
            RetornarChavesPLServicoParaConsulta = str.Substring(0, Len(str) - 1)
        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the list count widened to Double.
    ''' </summary>
    Public Function QtdeChavesPLInsumo() As Double
        Try
            QtdeChavesPLInsumo = _listChavePlanejamentoInsumo.Count
        Catch ex As Exception

            Throw
        End Try
    End Function

    Public Function QtdeChavesPLServico() As Double
        Try
            QtdeChavesPLServico = _listChavePlanejamentoServico.Count
        Catch ex As Exception

            Throw
        End Try
    End Function

#End Region

#Region "LISTAS"
    ''' <summary>
    ''' Declared last but created with each instance. Only the Add, Limpar, RetornarChaves and Qtde
    ''' methods reach these lists, and no public property exposes them.
    ''' </summary>
    Private _listChavePlanejamentoInsumo As List(Of ChavePlanejamento) = New List(Of ChavePlanejamento)
    Private _listChavePlanejamentoServico As List(Of ChavePlanejamento) = New List(Of ChavePlanejamento)

#End Region
End Class
