' Holds eleven columns of a record ending in _rrcp as a COM-visible Info subclass, with private
' non-nullable fields behind Overridable pass-through properties. The fields are set individually
' after New() or together by the full constructor, and ColumnNames supplies a column-names object
' cached per instance. Unlike the nullable-backed getters in RecebePgtoInfo, every getter here
' just returns its field, so reads never throw, even on a fresh object.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ReceberRecebidaParamInfo
    Inherits Info

    Dim _Num_rrcp As Integer
    ''' <summary>
    ''' The Date fields are non-nullable, so an unset date reads back as Date.MinValue rather than
    ''' signalling absence. Code that needs to detect a missing date has only that value to compare
    ''' against.
    ''' </summary>
    Dim _DataVisao_rrcp As Date
    Dim _DataCalculo_rrcp As Date
    ''' <summary>
    ''' All five Boolean flags start False after New().
    ''' </summary>
    Dim _OcultarCustas_rrcp As Boolean
    Dim _Antecipacao_rrcp As Boolean
    Dim _StatusPorDataConciliacao_rrcp As Boolean
    Dim _BuscarParcRecDeVendasCanceladas_rrcp As Boolean
    Dim _DataCancelamentoComoDataCalculo_rrcp As Boolean
    ''' <summary>
    ''' A plain string that is Nothing until assigned; nothing in this class checks its content.
    ''' </summary>
    Dim _NomeTabela_rrcp As String
    Dim _DataCad_rrcp As Date
    Dim _UsrCad_rrcp As String

    ''' <summary>
    ''' Leaves the dates at Date.MinValue, the flags at False, Num_rrcp at 0 and both strings at
    ''' Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Takes all eleven columns positionally. DataVisao_rrcp and DataCalculo_rrcp are adjacent Date
    ''' parameters and the five Boolean ones follow in a run, so transposed arguments of the same
    ''' type are accepted and stored in the wrong columns.
    ''' </summary>
    Public Sub New(ByVal Num_rrcp As Integer, ByVal DataVisao_rrcp As Date, ByVal DataCalculo_rrcp As Date, ByVal OcultarCustas_rrcp As Boolean, ByVal Antecipacao_rrcp As Boolean, ByVal StatusPorDataConciliacao_rrcp As Boolean, ByVal BuscarParcRecDeVendasCanceladas_rrcp As Boolean, ByVal DataCancelamentoComoDataCalculo_rrcp As Boolean, ByVal NomeTabela_rrcp As String, ByVal DataCad_rrcp As Date, ByVal UsrCad_rrcp As String)
        ' Writes go through the Overridable properties, so a subclass override runs during base
        ' construction.
        Me.Num_rrcp = Num_rrcp
        Me.DataVisao_rrcp = DataVisao_rrcp
        Me.DataCalculo_rrcp = DataCalculo_rrcp
        Me.OcultarCustas_rrcp = OcultarCustas_rrcp
        Me.Antecipacao_rrcp = Antecipacao_rrcp
        Me.StatusPorDataConciliacao_rrcp = StatusPorDataConciliacao_rrcp
        Me.BuscarParcRecDeVendasCanceladas_rrcp = BuscarParcRecDeVendasCanceladas_rrcp
        Me.DataCancelamentoComoDataCalculo_rrcp = DataCancelamentoComoDataCalculo_rrcp
        Me.NomeTabela_rrcp = NomeTabela_rrcp
        Me.DataCad_rrcp = DataCad_rrcp
        Me.UsrCad_rrcp = UsrCad_rrcp
    End Sub

    Public Overridable Property Num_rrcp() As Integer
        Get
            Return _Num_rrcp
        End Get
        Set(ByVal value As Integer)
            _Num_rrcp = value
        End Set
    End Property
    Public Overridable Property DataVisao_rrcp() As Date
        Get
            Return _DataVisao_rrcp
        End Get
        Set(ByVal value As Date)
            _DataVisao_rrcp = value
        End Set
    End Property
    Public Overridable Property DataCalculo_rrcp() As Date
        Get
            Return _DataCalculo_rrcp
        End Get
        Set(ByVal value As Date)
            _DataCalculo_rrcp = value
        End Set
    End Property
    Public Overridable Property OcultarCustas_rrcp() As Boolean
        Get
            Return _OcultarCustas_rrcp
        End Get
        Set(ByVal value As Boolean)
            _OcultarCustas_rrcp = value
        End Set
    End Property
    Public Overridable Property Antecipacao_rrcp() As Boolean
        Get
            Return _Antecipacao_rrcp
        End Get
        Set(ByVal value As Boolean)
            _Antecipacao_rrcp = value
        End Set
    End Property
    Public Overridable Property StatusPorDataConciliacao_rrcp() As Boolean
        Get
            Return _StatusPorDataConciliacao_rrcp
        End Get
        Set(ByVal value As Boolean)
            _StatusPorDataConciliacao_rrcp = value
        End Set
    End Property
    Public Overridable Property BuscarParcRecDeVendasCanceladas_rrcp() As Boolean
        Get
            Return _BuscarParcRecDeVendasCanceladas_rrcp
        End Get
        Set(ByVal value As Boolean)
            _BuscarParcRecDeVendasCanceladas_rrcp = value
        End Set
    End Property
    Public Overridable Property DataCancelamentoComoDataCalculo_rrcp() As Boolean
        Get
            Return _DataCancelamentoComoDataCalculo_rrcp
        End Get
        Set(ByVal value As Boolean)
            _DataCancelamentoComoDataCalculo_rrcp = value
        End Set
    End Property
    Public Overridable Property NomeTabela_rrcp() As String
        Get
            Return _NomeTabela_rrcp
        End Get
        Set(ByVal value As String)
            _NomeTabela_rrcp = value
        End Set
    End Property
    Public Overridable Property DataCad_rrcp() As Date
        Get
            Return _DataCad_rrcp
        End Get
        Set(ByVal value As Date)
            _DataCad_rrcp = value
        End Set
    End Property
    Public Overridable Property UsrCad_rrcp() As String
        Get
            Return _UsrCad_rrcp
        End Get
        Set(ByVal value As String)
            _UsrCad_rrcp = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing until ColumnNames is first called, then reused for this object.
    ''' </summary>
    Private cly As _ReceberRecebidaParam.ReceberRecebidaParamColumnNames

    ''' <summary>
    ''' Lazily creates the column-names object on the first call and returns the same instance on
    ''' every later call for this object.
    ''' </summary>
    Public Function ColumnNames() As _ReceberRecebidaParam.ReceberRecebidaParamColumnNames
        If cly Is Nothing Then
            cly = New _ReceberRecebidaParam.ReceberRecebidaParamColumnNames
        End If
        Return cly
    End Function

End Class
