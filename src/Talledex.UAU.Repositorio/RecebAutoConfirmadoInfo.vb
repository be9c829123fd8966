' Holds one record's values as private fields, each exposed through an Overridable property, with
' the class inheriting from Info and published to COM. A record is filled either by the full
' constructor, which routes every argument through the matching property setter, or by the
' parameterless constructor followed by individual property assignments. Seven fields are nullable
' and the rest are plain value types or strings, so the order of setting and reading matters:
' reading a nullable-backed property before assigning it throws, while the others return their
' defaults. ColumnNames hands out a per-instance names object that is created on first request and
' cached in a private field.
Imports System.Runtime.InteropServices
Imports Talledex.UAU
Imports Talledex.UAU.Infra

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._RecebAutoConfirmado


''' <summary>
''' COM builds a dual interface from the public members, so adding or reordering them changes what
''' early-bound clients see.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class RecebAutoConfirmadoInfo
    Inherits Info
    ''' <summary>
    ''' SeuNum_Rea is a Long (64-bit), unlike the Integer and Short identifiers around it, so values
    ''' above Integer.MaxValue fit here.
    ''' </summary>
    Private _SeuNum_Rea As Long
    ''' <summary>
    ''' Short limits Banco_Rea and Empresa_Rea to -32768 through 32767; assigning a larger Integer
    ''' through the property raises an overflow under default checked conversions.
    ''' </summary>
    Private _Banco_Rea As Short
    Private _NumParcPrc_Rea As Integer
    ''' <summary>
    ''' String fields start as Nothing and the setters store whatever reference they receive, with
    ''' no trimming, length check or Nothing-to-empty conversion.
    ''' </summary>
    Private _TipoPrc_Rea As [String]
    Private _NumParcGerPrc_Rea As Integer
    Private _Empresa_Rea As Short
    Private _ObraPrc_Rea As [String]
    Private _NumVendPrc_Rea As Integer
    Private _Agrupado_Rea As Byte
    ''' <summary>
    ''' ValorPar_Rea, Status_Rea, DataExclusao_Rea, DataEmis_Rea, ValDesc_Rea, StatusConstrugiro_Rea
    ''' and DataLimiteDescCond_Rea are nullable. Their getters throw InvalidOperationException until
    ''' set, while the remaining fields read as zero, DateTime.MinValue or Nothing.
    ''' </summary>
    Private _ValorPar_Rea As [Double]?
    Private _Status_Rea As Integer?
    Private _ComRes_Rea As Byte
    Private _ValRes_Rea As [Double]
    Private _DataGera_REa As DateTime
    Private _NumArq_Rea As Integer
    Private _Antecipado_Rea As Byte
    Private _StatusCarteira_Rea As Byte
    Private _UsrCad_Rea As [String]
    Private _UsrAlt_Rea As [String]
    ''' <summary>
    ''' OcorrenciaExclusao_Rea is a plain Integer but DataExclusao_Rea is nullable. An unset
    ''' occurrence reads 0, while an unset date throws.
    ''' </summary>
    Private _OcorrenciaExclusao_Rea As Integer
    Private _DataExclusao_Rea As DateTime?
    Private _DataEmis_Rea As DateTime?
    Private _ValDesc_Rea As [Double]?
    Private _StatusConstrugiro_Rea As Byte?
    Private _NumBol_Rea As Integer
    ''' <summary>
    ''' ValDescontoCondicional_Rea reads 0 when never set, but DataLimiteDescCond_Rea throws. Code
    ''' reading both needs the date assigned first.
    ''' </summary>
    Private _ValDescontoCondicional_Rea As [Double]
    Private _DataLimiteDescCond_Rea As DateTime?

    ''' <summary>
    ''' Leaves all seven nullable fields empty, so their getters throw until each is assigned once
    ''' through its property.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Every argument is non-nullable, so a record built here never has an empty field. A column
    ''' with no value still needs a concrete argument.
    ''' </summary>
    Public Sub New(SeuNum_Rea As Long, Banco_Rea As Short, NumParcPrc_Rea As Integer, TipoPrc_Rea As [String], NumParcGerPrc_Rea As Integer, _
            Empresa_Rea As Short, ObraPrc_Rea As [String], NumVendPrc_Rea As Integer, Agrupado_Rea As Byte, ValorPar_Rea As [Double], _
            Status_Rea As Integer, ComRes_Rea As Byte, ValRes_Rea As [Double], DataGera_REa As DateTime, NumArq_Rea As Integer, _
            Antecipado_Rea As Byte, StatusCarteira_Rea As Byte, UsrCad_Rea As [String], UsrAlt_Rea As [String], OcorrenciaExclusao_Rea As Integer, _
            DataExclusao_Rea As DateTime, DataEmis_Rea As DateTime, ValDesc_Rea As [Double], StatusConstrugiro_Rea As Byte, NumBol_Rea As Integer, _
            ValDescontoCondicional_Rea As [Double], DataLimiteDescCond_Rea As DateTime)
        ' Each assignment runs through an Overridable property, so a setter overridden in a
        ' derived class executes here, in declaration order.
        Me.SeuNum_Rea = SeuNum_Rea
        Me.Banco_Rea = Banco_Rea
        Me.NumParcPrc_Rea = NumParcPrc_Rea
        Me.TipoPrc_Rea = TipoPrc_Rea
        Me.NumParcGerPrc_Rea = NumParcGerPrc_Rea
        Me.Empresa_Rea = Empresa_Rea
        Me.ObraPrc_Rea = ObraPrc_Rea
        Me.NumVendPrc_Rea = NumVendPrc_Rea
        Me.Agrupado_Rea = Agrupado_Rea
        ' The Double argument widens to Double? on assignment, so after this constructor every
        ' nullable field has a value and no getter throws, even for zero or DateTime.MinValue
        ' arguments.
        Me.ValorPar_Rea = ValorPar_Rea
        Me.Status_Rea = Status_Rea
        Me.ComRes_Rea = ComRes_Rea
        Me.ValRes_Rea = ValRes_Rea
        Me.DataGera_REa = DataGera_REa
        Me.NumArq_Rea = NumArq_Rea
        Me.Antecipado_Rea = Antecipado_Rea
        Me.StatusCarteira_Rea = StatusCarteira_Rea
        Me.UsrCad_Rea = UsrCad_Rea
        Me.UsrAlt_Rea = UsrAlt_Rea
        Me.OcorrenciaExclusao_Rea = OcorrenciaExclusao_Rea
        ' Passing DateTime.MinValue here still marks the deletion date as present; readers get
        ' MinValue back instead of an exception.
        Me.DataExclusao_Rea = DataExclusao_Rea
        Me.DataEmis_Rea = DataEmis_Rea
        Me.ValDesc_Rea = ValDesc_Rea
        Me.StatusConstrugiro_Rea = StatusConstrugiro_Rea
        Me.NumBol_Rea = NumBol_Rea
        Me.ValDescontoCondicional_Rea = ValDescontoCondicional_Rea
        Me.DataLimiteDescCond_Rea = DataLimiteDescCond_Rea
    End Sub

    ''' <summary>
    ''' Getter and setter pass the field through unchanged, so any validation has to live in an
    ''' override.
    ''' </summary>
    Public Overridable Property [SeuNum_Rea]() As Long
        Get
            Return Me._SeuNum_Rea
        End Get
        Set
            Me._SeuNum_Rea = value
        End Set
    End Property

    Public Overridable Property [Banco_Rea]() As Short
        Get
            Return Me._Banco_Rea
        End Get
        Set
            Me._Banco_Rea = value
        End Set
    End Property

    Public Overridable Property [NumParcPrc_Rea]() As Integer
        Get
            Return Me._NumParcPrc_Rea
        End Get
        Set
            Me._NumParcPrc_Rea = value
        End Set
    End Property

    Public Overridable Property [TipoPrc_Rea]() As [String]
        Get
            Return Me._TipoPrc_Rea
        End Get
        Set
            Me._TipoPrc_Rea = value
        End Set
    End Property

    Public Overridable Property [NumParcGerPrc_Rea]() As Integer
        Get
            Return Me._NumParcGerPrc_Rea
        End Get
        Set
            Me._NumParcGerPrc_Rea = value
        End Set
    End Property

    Public Overridable Property [Empresa_Rea]() As Short
        Get
            Return Me._Empresa_Rea
        End Get
        Set
            Me._Empresa_Rea = value
        End Set
    End Property

    Public Overridable Property [ObraPrc_Rea]() As [String]
        Get
            Return Me._ObraPrc_Rea
        End Get
        Set
            Me._ObraPrc_Rea = value
        End Set
    End Property

    Public Overridable Property [NumVendPrc_Rea]() As Integer
        Get
            Return Me._NumVendPrc_Rea
        End Get
        Set
            Me._NumVendPrc_Rea = value
        End Set
    End Property

    Public Overridable Property [Agrupado_Rea]() As Byte
        Get
            Return Me._Agrupado_Rea
        End Get
        Set
            Me._Agrupado_Rea = value
        End Set
    End Property

    ''' <summary>
    ''' This property and the other nullable-backed ones below accept only plain values. Once set,
    ''' the field cannot return to empty through the property.
    ''' </summary>
    Public Overridable Property [ValorPar_Rea]() As [Double]
        Get
            Return Me._ValorPar_Rea.Value
        End Get
        Set
            ' Assigning any Double, including 0.0, makes the field present; only a record never
            ' assigned through this setter throws on read.
            Me._ValorPar_Rea = value
        End Set
    End Property

    Public Overridable Property [Status_Rea]() As Integer
        Get
            ' Like the other nullable-backed getters, there is no HasValue check, so a caller
            ' unsure whether Status_Rea was set must catch InvalidOperationException.
            Return Me._Status_Rea.Value
        End Get
        Set
            Me._Status_Rea = value
        End Set
    End Property

    Public Overridable Property [ComRes_Rea]() As Byte
        Get
            Return Me._ComRes_Rea
        End Get
        Set
            Me._ComRes_Rea = value
        End Set
    End Property

    ''' <summary>
    ''' ValRes_Rea is not nullable, so an unset value and an explicit 0.0 read back identically,
    ''' unlike ValorPar_Rea.
    ''' </summary>
    Public Overridable Property [ValRes_Rea]() As [Double]
        Get
            Return Me._ValRes_Rea
        End Get
        Set
            Me._ValRes_Rea = value
        End Set
    End Property

    ''' <summary>
    ''' Because the field is a plain DateTime, an unset generation date and one explicitly set to
    ''' DateTime.MinValue cannot be told apart.
    ''' </summary>
    Public Overridable Property [DataGera_REa]() As DateTime
        Get
            Return Me._DataGera_REa
        End Get
        Set
            Me._DataGera_REa = value
        End Set
    End Property

    Public Overridable Property [NumArq_Rea]() As Integer
        Get
            Return Me._NumArq_Rea
        End Get
        Set
            Me._NumArq_Rea = value
        End Set
    End Property

    Public Overridable Property [Antecipado_Rea]() As Byte
        Get
            Return Me._Antecipado_Rea
        End Get
        Set
            Me._Antecipado_Rea = value
        End Set
    End Property

    ''' <summary>
    ''' Byte keeps Antecipado_Rea, ComRes_Rea, Agrupado_Rea and StatusCarteira_Rea within 0 to 255;
    ''' a value outside that range overflows on conversion before reaching the field.
    ''' </summary>
    Public Overridable Property [StatusCarteira_Rea]() As Byte
        Get
            Return Me._StatusCarteira_Rea
        End Get
        Set
            Me._StatusCarteira_Rea = value
        End Set
    End Property

    Public Overridable Property [UsrCad_Rea]() As [String]
        Get
            Return Me._UsrCad_Rea
        End Get
        Set
            Me._UsrCad_Rea = value
        End Set
    End Property

    Public Overridable Property [UsrAlt_Rea]() As [String]
        Get
            Return Me._UsrAlt_Rea
        End Get
        Set
            Me._UsrAlt_Rea = value
        End Set
    End Property

    Public Overridable Property [OcorrenciaExclusao_Rea]() As Integer
        Get
            Return Me._OcorrenciaExclusao_Rea
        End Get
        Set
            Me._OcorrenciaExclusao_Rea = value
        End Set
    End Property

    Public Overridable Property [DataExclusao_Rea]() As DateTime
        Get
            Return Me._DataExclusao_Rea.Value
        End Get
        Set
            Me._DataExclusao_Rea = value
        End Set
    End Property

    ''' <summary>
    ''' DataEmis_Rea follows the nullable pattern: for a record built with the parameterless
    ''' constructor, reading it before assignment throws rather than returning MinValue.
    ''' </summary>
    Public Overridable Property [DataEmis_Rea]() As DateTime
        Get
            Return Me._DataEmis_Rea.Value
        End Get
        Set
            Me._DataEmis_Rea = value
        End Set
    End Property

    ''' <summary>
    ''' ValDesc_Rea is nullable while ValDescontoCondicional_Rea is not, so a missing plain discount
    ''' throws on read but a missing conditional discount reads as 0.0.
    ''' </summary>
    Public Overridable Property [ValDesc_Rea]() As [Double]
        Get
            Return Me._ValDesc_Rea.Value
        End Get
        Set
            Me._ValDesc_Rea = value
        End Set
    End Property

    ''' <summary>
    ''' Byte limits StatusConstrugiro_Rea to 0 to 255. Reading it before assignment throws.
    ''' </summary>
    Public Overridable Property [StatusConstrugiro_Rea]() As Byte
        Get
            Return Me._StatusConstrugiro_Rea.Value
        End Get
        Set
            Me._StatusConstrugiro_Rea = value
        End Set
    End Property

    ''' <summary>
    ''' NumBol_Rea reads 0 when never set, so 0 cannot distinguish an absent number from a stored
    ''' zero.
    ''' </summary>
    Public Overridable Property [NumBol_Rea]() As Integer
        Get
            Return Me._NumBol_Rea
        End Get
        Set
            Me._NumBol_Rea = value
        End Set
    End Property

    Public Overridable Property [ValDescontoCondicional_Rea]() As [Double]
        Get
            Return Me._ValDescontoCondicional_Rea
        End Get
        Set
            Me._ValDescontoCondicional_Rea = value
        End Set
    End Property

    Public Overridable Property [DataLimiteDescCond_Rea]() As DateTime
        Get
            ' Any date assigned through the setter, including DateTime.MinValue, counts as
            ' present; only a never-assigned field throws here.
            Return Me._DataLimiteDescCond_Rea.Value
        End Get
        Set
            Me._DataLimiteDescCond_Rea = value
        End Set
    End Property


    ''' <summary>
    ''' The names object is created on the first call and the same one is returned afterwards for
    ''' this instance.
    ''' </summary>
    Private clr As RecebAutoConfirmadoColumnNames
    ''' <summary>
    ''' Exposed as a method rather than a property, so the AutoDual interface lists it as a method
    ''' call for COM clients.
    ''' </summary>
    Public Function ColumnNames() As RecebAutoConfirmadoColumnNames
        ' Neither constructor touches clr, so the first call on each instance creates the names
        ' object; later calls reuse it.
        If clr Is Nothing Then
            clr = New RecebAutoConfirmadoColumnNames()
        End If
        ' Callers holding the returned reference share it with every later call on this same
        ' instance.
        Return clr
    End Function

End Class
