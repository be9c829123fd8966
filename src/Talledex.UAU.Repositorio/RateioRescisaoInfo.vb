' Holds the values of one RateioRescisao record as a data object derived from Info, with one
' backing field per column and a same-named overridable property over each. Values come in either
' one at a time through the property setters or all at once through the full constructor, which
' just calls those setters in order. Columns that can be empty are kept in nullable fields, but
' their properties are typed as the plain value, so such a value can only be read after something
' has set it. ColumnNames builds one RateioRescisaoColumnNames object on first call and keeps it
' for the life of the instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU
Imports Talledex.UAU.Infra

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._RateioRescisao


''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members, so COM clients can
''' bind to these properties both late and early; adding, removing or reordering public members
''' changes that interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RateioRescisaoInfo
    Inherits Info
    ''' <summary>
    ''' Fields are Protected, so a derived class can test a nullable field's HasValue directly,
    ''' which the property getters over those fields cannot report.
    ''' </summary>
    Protected _Num_RatRes As Integer
    Protected _Tipo_RatRes As Byte
    ''' <summary>
    ''' Nullable Short: New() leaves it without a value, and only assignment through Empresa_RatRes
    ''' or the full constructor fills it.
    ''' </summary>
    Protected _Empresa_RatRes As Short?
    Protected _Obra_RatRes As [String]
    Protected _NumCapRH_RatRes As Integer
    Protected _NumRes_RatRes As Byte
    Protected _TipoProcesso_RatRes As Boolean
    Protected _NumProc_RatRes As Integer?
    ''' <summary>
    ''' Non-nullable fields start at their type defaults (0, False, Nothing for strings,
    ''' DateTime.MinValue for dates), so an unset value here cannot be told apart from a real zero
    ''' or empty value.
    ''' </summary>
    Protected _ValorProcesso_RatRes As [Double]
    Protected _Porcentual_RatRes As [Double]
    Protected _DataPrevistaPgto_RatRes As DateTime
    Protected _DataPgto_RatRes As DateTime?
    Protected _ChequeNominal_RatRes As [String]
    Protected _CodTv_RatRes As [String]
    ''' <summary>
    ''' From here on most fields are nullable, and each stays empty until its property is assigned.
    ''' </summary>
    Protected _ValorTribInss_RatRes As [Double]?
    Protected _ValorTribIrrf_RatRes As [Double]?
    Protected _ValorTribFGTS_RatRes As [Double]?
    Protected _ValorFGTS_RatRes As [Double]?
    Protected _ValorDepFPAS_RatRes As [Double]?
    Protected _ValorTribFGTSD_RatRes As [Double]?
    Protected _ValorFGTSD_RatRes As [Double]?
    Protected _ValorFGTSExtrato_RatRes As [Double]?
    Protected _ValorFGTSAnt_RatRes As [Double]?
    Protected _ValorFGTSMulta_RatRes As [Double]?
    Protected _CodPesFav_RatRes As Integer?
    Protected _DataRescisao_RatRes As DateTime?
    Protected _ValorTribInssF_RatRes As [Double]?
    Protected _ValorTribInssD_RatRes As [Double]?

    ''' <summary>
    ''' Leaves every field at its default, so each nullable field is empty and the property over it
    ''' throws on read until it has been assigned.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Takes plain, non-nullable arguments and passes each one through its property setter in
    ''' declaration order, so afterwards every nullable field holds a value and no getter can throw;
    ''' an absent value cannot be passed in here. Because the setters are Overridable and called
    ''' through Me, a derived class's override runs during this constructor, before that class's own
    ''' field initializers and constructor body.
    ''' </summary>
    Public Sub New(Num_RatRes As Integer, Tipo_RatRes As Byte, Empresa_RatRes As Short, Obra_RatRes As [String], NumCapRH_RatRes As Integer, NumRes_RatRes As Byte, _
            TipoProcesso_RatRes As Boolean, NumProc_RatRes As Integer, ValorProcesso_RatRes As [Double], Porcentual_RatRes As [Double], _
            DataPrevistaPgto_RatRes As DateTime, DataPgto_RatRes As DateTime, ChequeNominal_RatRes As [String], CodTv_RatRes As [String], ValorTribInss_RatRes As [Double], _
            ValorTribIrrf_RatRes As [Double], ValorTribFGTS_RatRes As [Double], ValorFGTS_RatRes As [Double], ValorDepFPAS_RatRes As [Double], ValorTribFGTSD_RatRes As [Double], _
            ValorFGTSD_RatRes As [Double], ValorFGTSExtrato_RatRes As [Double], ValorFGTSAnt_RatRes As [Double], ValorFGTSMulta_RatRes As [Double], CodPesFav_RatRes As Integer, _
            DataRescisao_RatRes As DateTime, ValorTribInssF_RatRes As [Double], ValorTribInssD_RatRes As [Double])
        Me.Num_RatRes = Num_RatRes
        Me.Tipo_RatRes = Tipo_RatRes
        Me.Empresa_RatRes = Empresa_RatRes
        Me.Obra_RatRes = Obra_RatRes
        Me.NumCapRH_RatRes = NumCapRH_RatRes
        Me.NumRes_RatRes = NumRes_RatRes
        Me.TipoProcesso_RatRes = TipoProcesso_RatRes
        Me.NumProc_RatRes = NumProc_RatRes
        Me.ValorProcesso_RatRes = ValorProcesso_RatRes
        Me.Porcentual_RatRes = Porcentual_RatRes
        Me.DataPrevistaPgto_RatRes = DataPrevistaPgto_RatRes
        Me.DataPgto_RatRes = DataPgto_RatRes
        Me.ChequeNominal_RatRes = ChequeNominal_RatRes
        Me.CodTv_RatRes = CodTv_RatRes
        Me.ValorTribInss_RatRes = ValorTribInss_RatRes
        Me.ValorTribIrrf_RatRes = ValorTribIrrf_RatRes
        Me.ValorTribFGTS_RatRes = ValorTribFGTS_RatRes
        Me.ValorFGTS_RatRes = ValorFGTS_RatRes
        Me.ValorDepFPAS_RatRes = ValorDepFPAS_RatRes
        Me.ValorTribFGTSD_RatRes = ValorTribFGTSD_RatRes
        Me.ValorFGTSD_RatRes = ValorFGTSD_RatRes
        Me.ValorFGTSExtrato_RatRes = ValorFGTSExtrato_RatRes
        Me.ValorFGTSAnt_RatRes = ValorFGTSAnt_RatRes
        Me.ValorFGTSMulta_RatRes = ValorFGTSMulta_RatRes
        Me.CodPesFav_RatRes = CodPesFav_RatRes
        Me.DataRescisao_RatRes = DataRescisao_RatRes
        Me.ValorTribInssF_RatRes = ValorTribInssF_RatRes
        Me.ValorTribInssD_RatRes = ValorTribInssD_RatRes
    End Sub

    Public Overridable Property [Num_RatRes]() As Integer
        Get
            Return Me._Num_RatRes
        End Get
        Set
            Me._Num_RatRes = value
        End Set
    End Property

    Public Overridable Property [Tipo_RatRes]() As Byte
        Get
            Return Me._Tipo_RatRes
        End Get
        Set
            Me._Tipo_RatRes = value
        End Set
    End Property

    Public Overridable Property [Empresa_RatRes]() As Short
        Get
            ' Reading Value on an empty Short? throws InvalidOperationException, so after New()
            ' with no set this fails rather than returning 0.
            Return Me._Empresa_RatRes.Value
        End Get
        Set
            ' The Short widens to Short?, so after any assignment, even of 0, the getter returns
            ' that value.
            Me._Empresa_RatRes = value
        End Set
    End Property

    Public Overridable Property [Obra_RatRes]() As [String]
        Get
            Return Me._Obra_RatRes
        End Get
        Set
            Me._Obra_RatRes = value
        End Set
    End Property

    Public Overridable Property [NumCapRH_RatRes]() As Integer
        Get
            Return Me._NumCapRH_RatRes
        End Get
        Set
            Me._NumCapRH_RatRes = value
        End Set
    End Property

    Public Overridable Property [NumRes_RatRes]() As Byte
        Get
            Return Me._NumRes_RatRes
        End Get
        Set
            Me._NumRes_RatRes = value
        End Set
    End Property

    Public Overridable Property [TipoProcesso_RatRes]() As Boolean
        Get
            Return Me._TipoProcesso_RatRes
        End Get
        Set
            Me._TipoProcesso_RatRes = value
        End Set
    End Property

    Public Overridable Property [NumProc_RatRes]() As Integer
        Get
            ' Same pattern as Empresa_RatRes: an unset NumProc_RatRes throws on read instead of
            ' returning 0.
            Return Me._NumProc_RatRes.Value
        End Get
        Set
            Me._NumProc_RatRes = value
        End Set
    End Property

    Public Overridable Property [ValorProcesso_RatRes]() As [Double]
        Get
            Return Me._ValorProcesso_RatRes
        End Get
        Set
            Me._ValorProcesso_RatRes = value
        End Set
    End Property

    Public Overridable Property [Porcentual_RatRes]() As [Double]
        Get
            Return Me._Porcentual_RatRes
        End Get
        Set
            Me._Porcentual_RatRes = value
        End Set
    End Property

    Public Overridable Property [DataPrevistaPgto_RatRes]() As DateTime
        Get
            Return Me._DataPrevistaPgto_RatRes
        End Get
        Set
            Me._DataPrevistaPgto_RatRes = value
        End Set
    End Property

    Public Overridable Property [DataPgto_RatRes]() As DateTime
        Get
            ' Throws when empty, whereas DataPrevistaPgto_RatRes above is a plain DateTime and
            ' reads as DateTime.MinValue when never set.
            Return Me._DataPgto_RatRes.Value
        End Get
        Set
            Me._DataPgto_RatRes = value
        End Set
    End Property

    Public Overridable Property [ChequeNominal_RatRes]() As [String]
        Get
            Return Me._ChequeNominal_RatRes
        End Get
        Set
            Me._ChequeNominal_RatRes = value
        End Set
    End Property

    Public Overridable Property [CodTv_RatRes]() As [String]
        Get
            Return Me._CodTv_RatRes
        End Get
        Set
            Me._CodTv_RatRes = value
        End Set
    End Property

    Public Overridable Property [ValorTribInss_RatRes]() As [Double]
        Get
            ' Every getter from here to the end of the property list unwraps its nullable field
            ' with Value, so each one throws InvalidOperationException until that property has
            ' been assigned or the full constructor has run.
            Return Me._ValorTribInss_RatRes.Value
        End Get
        Set
            Me._ValorTribInss_RatRes = value
        End Set
    End Property

    Public Overridable Property [ValorTribIrrf_RatRes]() As [Double]
        Get
            Return Me._ValorTribIrrf_RatRes.Value
        End Get
        Set
            Me._ValorTribIrrf_RatRes = value
        End Set
    End Property

    Public Overridable Property [ValorTribFGTS_RatRes]() As [Double]
        Get
            Return Me._ValorTribFGTS_RatRes.Value
        End Get
        Set
            Me._ValorTribFGTS_RatRes = value
        End Set
    End Property

    Public Overridable Property [ValorFGTS_RatRes]() As [Double]
        Get
            Return Me._ValorFGTS_RatRes.Value
        End Get
        Set
            Me._ValorFGTS_RatRes = value
        End Set
    End Property

    Public Overridable Property [ValorDepFPAS_RatRes]() As [Double]
        Get
            Return Me._ValorDepFPAS_RatRes.Value
        End Get
        Set
            Me._ValorDepFPAS_RatRes = value
        End Set
    End Property

    Public Overridable Property [ValorTribFGTSD_RatRes]() As [Double]
        Get
            Return Me._ValorTribFGTSD_RatRes.Value
        End Get
        Set
            Me._ValorTribFGTSD_RatRes = value
        End Set
    End Property

    Public Overridable Property [ValorFGTSD_RatRes]() As [Double]
        Get
            Return Me._ValorFGTSD_RatRes.Value
        End Get
        Set
            Me._ValorFGTSD_RatRes = value
        End Set
    End Property

    Public Overridable Property [ValorFGTSExtrato_RatRes]() As [Double]
        Get
            Return Me._ValorFGTSExtrato_RatRes.Value
        End Get
        Set
            Me._ValorFGTSExtrato_RatRes = value
        End Set
    End Property

    Public Overridable Property [ValorFGTSAnt_RatRes]() As [Double]
        Get
            Return Me._ValorFGTSAnt_RatRes.Value
        End Get
        Set
            Me._ValorFGTSAnt_RatRes = value
        End Set
    End Property

    Public Overridable Property [ValorFGTSMulta_RatRes]() As [Double]
        Get
            Return Me._ValorFGTSMulta_RatRes.Value
        End Get
        Set
            Me._ValorFGTSMulta_RatRes = value
        End Set
    End Property

    Public Overridable Property [CodPesFav_RatRes]() As Integer
        Get
            ' Because the field is Integer?, a 0 read here always came from an explicit
            ' assignment, never from an empty field.
            Return Me._CodPesFav_RatRes.Value
        End Get
        Set
            Me._CodPesFav_RatRes = value
        End Set
    End Property

    Public Overridable Property [DataRescisao_RatRes]() As DateTime
        Get
            Return Me._DataRescisao_RatRes.Value
        End Get
        Set
            Me._DataRescisao_RatRes = value
        End Set
    End Property

    Public Overridable Property [ValorTribInssF_RatRes]() As [Double]
        Get
            Return Me._ValorTribInssF_RatRes.Value
        End Get
        Set
            Me._ValorTribInssF_RatRes = value
        End Set
    End Property

    Public Overridable Property [ValorTribInssD_RatRes]() As [Double]
        Get
            Return Me._ValorTribInssD_RatRes.Value
        End Get
        Set
            Me._ValorTribInssD_RatRes = value
        End Set
    End Property


    ''' <summary>
    ''' Cache for ColumnNames; Nothing until the first call.
    ''' </summary>
    Private clo As RateioRescisaoColumnNames
    Public Function ColumnNames() As RateioRescisaoColumnNames
        ' Created on the first call and reused afterwards, so repeated calls on one instance
        ' return the same object, while each instance holds its own.
        If clo Is Nothing Then
            clo = New RateioRescisaoColumnNames()
        End If
        Return clo
    End Function

End Class
