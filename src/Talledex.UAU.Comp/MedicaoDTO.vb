''' <summary>
''' Carries one measurement row tied to a contract: identifiers, names, a creation date kept as
''' text, several monetary amounts, company and site with their descriptions, notes, and
''' approval-tracking numbers. Each property passes straight through to its private field, so no
''' amount is derived from another and no value is checked.
''' </summary>
Public Class MedicaoDTO

    Private _Contrato_med As Integer

    Public Property Contrato_med As Integer
        Get
            Return _Contrato_med
        End Get
        Set(value As Integer)
            _Contrato_med = value
        End Set
    End Property

    ''' <summary>
    ''' Nome_pes and Nome_pes_medicao are two separate strings, and setting one leaves the other
    ''' Nothing.
    ''' </summary>
    Private _Nome_pes As String

    Public Property Nome_pes As String
        Get
            Return _Nome_pes
        End Get
        Set(value As String)
            _Nome_pes = value
        End Set
    End Property

    Private _Cod_med As Integer

    Public Property Cod_med As Integer
        Get
            Return _Cod_med
        End Get
        Set(value As Integer)
            _Cod_med = value
        End Set
    End Property

    ''' <summary>
    ''' DtCriacao_med is a String, not a Date, so any text the caller assigns is kept as is. Sorting
    ''' or comparing these values works on characters, not on dates.
    ''' </summary>
    Private _DtCriacao_med As String

    Public Property DtCriacao_med As String
        Get
            Return _DtCriacao_med
        End Get
        Set(value As String)
            _DtCriacao_med = value
        End Set
    End Property

    ''' <summary>
    ''' The amounts are Doubles that start at zero and use binary floating-point rounding on
    ''' fractions.
    ''' </summary>
    Private _Valor_med As Double

    Public Property Valor_med As Double
        Get
            Return _Valor_med
        End Get
        Set(value As Double)
            _Valor_med = value
        End Set
    End Property

    Private _Valor_Desc As Double

    Public Property Valor_Desc As Double
        Get
            Return _Valor_Desc
        End Get
        Set(value As Double)
            _Valor_Desc = value
        End Set
    End Property

    Private _Acres_med As Double

    Public Property Acres_med As Double
        Get
            Return _Acres_med
        End Get
        Set(value As Double)
            _Acres_med = value
        End Set
    End Property

    Private _Valor_Adiant As Double

    Public Property Valor_Adiant As Double
        Get
            Return _Valor_Adiant
        End Get
        Set(value As Double)
            _Valor_Adiant = value
        End Set
    End Property

    ''' <summary>
    ''' Valor_Liq_Med is stored, not calculated. With Valor_med 1000, Valor_Desc 50, Acres_med 20
    ''' and Valor_Adiant 100 it stays 0 until set, and no formula here ties it to those four.
    ''' </summary>
    Private _Valor_Liq_Med As Double

    Public Property Valor_Liq_Med As Double
        Get
            Return _Valor_Liq_Med
        End Get
        Set(value As Double)
            _Valor_Liq_Med = value
        End Set
    End Property

    Private _Empresa_med As Integer

    Public Property Empresa_med As Integer
        Get
            Return _Empresa_med
        End Get
        Set(value As Integer)
            _Empresa_med = value
        End Set
    End Property

    Private _Desc_emp As String

    Public Property Desc_emp As String
        Get
            Return _Desc_emp
        End Get
        Set(value As String)
            _Desc_emp = value
        End Set
    End Property

    Private _Obra_cont As String

    Public Property Obra_cont As String
        Get
            Return _Obra_cont
        End Get
        Set(value As String)
            _Obra_cont = value
        End Set
    End Property

    Private _Descr_obr As String

    Public Property Descr_obr As String
        Get
            Return _Descr_obr
        End Get
        Set(value As String)
            _Descr_obr = value
        End Set
    End Property

    ''' <summary>
    ''' Obs_med accepts text of any length and stays Nothing until it is assigned.
    ''' </summary>
    Private _Obs_med As String

    Public Property Obs_med As String
        Get
            Return _Obs_med
        End Get
        Set(value As String)
            _Obs_med = value
        End Set
    End Property

    ''' <summary>
    ''' EmpObra is kept apart from Empresa_med and Obra_cont and is not rebuilt when they change.
    ''' </summary>
    Private _EmpObra As String

    Public Property EmpObra As String
        Get
            Return _EmpObra
        End Get
        Set(value As String)
            _EmpObra = value
        End Set
    End Property
    ''' <summary>
    ''' A Long row number, so it can exceed Integer's maximum of 2,147,483,647.
    ''' </summary>
    Private _Row As Long

    Public Property Row As Long
        Get
            Return _Row
        End Get
        Set(value As Long)
            _Row = value
        End Set
    End Property

    Private _AprovacaoSeqUsuario As Integer

    Public Property AprovacaoSeqUsuario As Integer
        Get
            Return _AprovacaoSeqUsuario
        End Get
        Set(value As Integer)
            _AprovacaoSeqUsuario = value
        End Set
    End Property

    ''' <summary>
    ''' PosicaoDoAprovador and AprovacaoSeqUsuario are unrelated here; both are plain Integers that
    ''' default to zero.
    ''' </summary>
    Private _PosicaoDoAprovador As Integer

    Public Property PosicaoDoAprovador As Integer
        Get
            Return _PosicaoDoAprovador
        End Get
        Set(value As Integer)
            _PosicaoDoAprovador = value
        End Set
    End Property

    ''' <summary>
    ''' No check keeps DiasAprovacao within DiasTotais or above zero, so negative counts are
    ''' accepted.
    ''' </summary>
    Private _DiasAprovacao As Integer

    Public Property DiasAprovacao As Integer
        Get
            Return _DiasAprovacao
        End Get
        Set(value As Integer)
            _DiasAprovacao = value
        End Set
    End Property

    Private _DiasTotais As Integer

    Public Property DiasTotais As Integer
        Get
            Return _DiasTotais
        End Get
        Set(value As Integer)
            _DiasTotais = value
        End Set
    End Property

    Private _Nome_pes_medicao As String

    Public Property Nome_pes_medicao As String
        Get
            Return _Nome_pes_medicao
        End Get
        Set(value As String)
            _Nome_pes_medicao = value
        End Set
    End Property
    ''' <summary>
    ''' Desc_Contrato is independent of Contrato_med, so changing the contract number does not
    ''' refresh it.
    ''' </summary>
    Private _Desc_Contrato As String

    Public Property Desc_Contrato As String
        Get
            Return _Desc_Contrato
        End Get
        Set(value As String)
            _Desc_Contrato = value
        End Set
    End Property
End Class
