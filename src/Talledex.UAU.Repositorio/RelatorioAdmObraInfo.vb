' Carries nineteen values for one record in private fields behind Overridable properties, mixing
' identifiers, dates, approval data, three Double amounts and free text. The full constructor sets
' all of them through their setters. Only _Anexos_RelAdmObr and _DataAprov_RelAdmObr are nullable,
' and their properties return plain Byte and DateTime. Those two therefore throw when read
' unassigned, while the other fields read as defaults. ColumnNames lazily creates one
' _RelatorioAdmObra.RelatorioAdmObraColumnNames object per instance and returns it on every later
' call.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.TiposDados

''' -----------------------------------------------------------------------------
''' Project	 : Talledex.UAU.Repositorio
''' Class	 : RelatorioAdmObraInfo
''' -----------------------------------------------------------------------------

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class RelatorioAdmObraInfo
    Inherits Info


#Region " Attributes "
    ''' <summary>
    ''' Int16, so the valid range is -32,768 to 32,767; _EmpFaturar_RelAdmObr uses the same type.
    ''' </summary>
    Private _Empresa_RelAdmObr As Int16

    Private _Obra_RelAdmObr As String

    Private _Num_RelAdmObr As Int32

    Private _Descricao_RelAdmObr As String

    ''' <summary>
    ''' Plain DateTime, defaulting to DateTime.MinValue; nothing here checks that it precedes
    ''' _DataTermino_RelAdmObr.
    ''' </summary>
    Private _DataInicio_RelAdmObr As DateTime

    Private _DataTermino_RelAdmObr As DateTime

    Private _UsrAlt_RelAdmObr As String

    Private _DataAlt_RelAdmObr As DateTime

    ''' <summary>
    ''' Nullable Byte: unassigned is distinct from 0 here, and Anexos_RelAdmObr throws on read until
    ''' a value is set.
    ''' </summary>
    Private _Anexos_RelAdmObr As Byte?

    Private _EmpFaturar_RelAdmObr As Int16

    ''' <summary>
    ''' Plain Boolean, so an unset object reads as False, not as unknown.
    ''' </summary>
    Private _Aprovado_RelAdmObr As Boolean

    Private _TipoCaucaoTxAdm_RelAdmObr As Boolean

    ''' <summary>
    ''' Nullable, unlike the other three dates, so its getter throws until a date is stored, while
    ''' _UsrAprov_RelAdmObr beside it simply stays Nothing.
    ''' </summary>
    Private _DataAprov_RelAdmObr As DateTime?

    Private _UsrAprov_RelAdmObr As String

    ''' <summary>
    ''' Binary Double, so decimals like 0.1 are stored approximately; amounts computed from these
    ''' three fields inherit small rounding differences, e.g. 0.1 + 0.2 yields 0.30000000000000004.
    ''' </summary>
    Private _CaucaoTxAdm_RelAdmObr As Double

    Private _ImpostosTxAdm_RelAdmObr As Double

    ''' <summary>
    ''' No range check: nothing here stops a value above 100 or below 0 from being stored.
    ''' </summary>
    Private _PorcTxAdm_RelAdmObr As Double

    Private _TipoTxAdm_RelAdmObr As Boolean

    ''' <summary>
    ''' Free text stored as given; Nothing stays Nothing.
    ''' </summary>
    Private _NotaExplicativa_RelAdmObr As String

#End Region


#Region " Constructors "

    ''' <summary>
    ''' Leaves numbers at 0, Booleans at False, the three plain dates at DateTime.MinValue, strings
    ''' at Nothing and the two nullable fields without a value.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' All nineteen arguments are non-nullable, so both nullable fields are filled and every getter
    ''' works afterwards; each assignment goes through the Overridable setter in parameter order.
    ''' </summary>
    Public Sub New(ByVal Empresa_RelAdmObr As Int16, ByVal Obra_RelAdmObr As String, ByVal Num_RelAdmObr As Int32, ByVal Descricao_RelAdmObr As String, ByVal DataInicio_RelAdmObr As DateTime, ByVal DataTermino_RelAdmObr As DateTime, ByVal UsrAlt_RelAdmObr As String, ByVal DataAlt_RelAdmObr As DateTime, ByVal Anexos_RelAdmObr As Byte, ByVal EmpFaturar_RelAdmObr As Int16, ByVal Aprovado_RelAdmObr As Boolean, ByVal TipoCaucaoTxAdm_RelAdmObr As Boolean, ByVal DataAprov_RelAdmObr As DateTime, ByVal UsrAprov_RelAdmObr As String, ByVal CaucaoTxAdm_RelAdmObr As Double, ByVal ImpostosTxAdm_RelAdmObr As Double, ByVal PorcTxAdm_RelAdmObr As Double, ByVal TipoTxAdm_RelAdmObr As Boolean, ByVal NotaExplicativa_RelAdmObr As String)
        Me.Empresa_RelAdmObr = Empresa_RelAdmObr
        Me.Obra_RelAdmObr = Obra_RelAdmObr
        Me.Num_RelAdmObr = Num_RelAdmObr
        Me.Descricao_RelAdmObr = Descricao_RelAdmObr
        Me.DataInicio_RelAdmObr = DataInicio_RelAdmObr
        Me.DataTermino_RelAdmObr = DataTermino_RelAdmObr
        Me.UsrAlt_RelAdmObr = UsrAlt_RelAdmObr
        Me.DataAlt_RelAdmObr = DataAlt_RelAdmObr
        Me.Anexos_RelAdmObr = Anexos_RelAdmObr
        Me.EmpFaturar_RelAdmObr = EmpFaturar_RelAdmObr
        Me.Aprovado_RelAdmObr = Aprovado_RelAdmObr
        Me.TipoCaucaoTxAdm_RelAdmObr = TipoCaucaoTxAdm_RelAdmObr
        Me.DataAprov_RelAdmObr = DataAprov_RelAdmObr
        Me.UsrAprov_RelAdmObr = UsrAprov_RelAdmObr
        Me.CaucaoTxAdm_RelAdmObr = CaucaoTxAdm_RelAdmObr
        Me.ImpostosTxAdm_RelAdmObr = ImpostosTxAdm_RelAdmObr
        Me.PorcTxAdm_RelAdmObr = PorcTxAdm_RelAdmObr
        Me.TipoTxAdm_RelAdmObr = TipoTxAdm_RelAdmObr
        Me.NotaExplicativa_RelAdmObr = NotaExplicativa_RelAdmObr
    End Sub

#End Region


#Region " Properties "

    Public Overridable Property Empresa_RelAdmObr() As Int16
        Get
            Return Me._Empresa_RelAdmObr
        End Get
        Set(ByVal Value As Int16)
            Me._Empresa_RelAdmObr = Value
        End Set
    End Property

    Public Overridable Property Obra_RelAdmObr() As String
        Get
            Return Me._Obra_RelAdmObr
        End Get
        Set(ByVal Value As String)
            Me._Obra_RelAdmObr = Value
        End Set
    End Property

    Public Overridable Property Num_RelAdmObr() As Int32
        Get
            Return Me._Num_RelAdmObr
        End Get
        Set(ByVal Value As Int32)
            Me._Num_RelAdmObr = Value
        End Set
    End Property

    Public Overridable Property Descricao_RelAdmObr() As String
        Get
            Return Me._Descricao_RelAdmObr
        End Get
        Set(ByVal Value As String)
            Me._Descricao_RelAdmObr = Value
        End Set
    End Property

    Public Overridable Property DataInicio_RelAdmObr() As DateTime
        Get
            Return Me._DataInicio_RelAdmObr
        End Get
        Set(ByVal Value As DateTime)
            Me._DataInicio_RelAdmObr = Value
        End Set
    End Property

    Public Overridable Property DataTermino_RelAdmObr() As DateTime
        Get
            Return Me._DataTermino_RelAdmObr
        End Get
        Set(ByVal Value As DateTime)
            Me._DataTermino_RelAdmObr = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_RelAdmObr() As String
        Get
            Return Me._UsrAlt_RelAdmObr
        End Get
        Set(ByVal Value As String)
            Me._UsrAlt_RelAdmObr = Value
        End Set
    End Property

    Public Overridable Property DataAlt_RelAdmObr() As DateTime
        Get
            Return Me._DataAlt_RelAdmObr
        End Get
        Set(ByVal Value As DateTime)
            Me._DataAlt_RelAdmObr = Value
        End Set
    End Property

    Public Overridable Property Anexos_RelAdmObr() As Byte
        Get
            ' Nullable.Value throws InvalidOperationException when _Anexos_RelAdmObr was never
            ' assigned; an explicit 0 is returned normally.
            Return Me._Anexos_RelAdmObr.Value
        End Get
        Set(ByVal Value As Byte)
            ' The Byte widens to Byte?, giving the field a value even when it is 0.
            Me._Anexos_RelAdmObr = Value
        End Set
    End Property

    Public Overridable Property EmpFaturar_RelAdmObr() As Int16
        Get
            Return Me._EmpFaturar_RelAdmObr
        End Get
        Set(ByVal Value As Int16)
            Me._EmpFaturar_RelAdmObr = Value
        End Set
    End Property

    Public Overridable Property Aprovado_RelAdmObr() As Boolean
        Get
            Return Me._Aprovado_RelAdmObr
        End Get
        Set(ByVal Value As Boolean)
            Me._Aprovado_RelAdmObr = Value
        End Set
    End Property

    Public Overridable Property TipoCaucaoTxAdm_RelAdmObr() As Boolean
        Get
            Return Me._TipoCaucaoTxAdm_RelAdmObr
        End Get
        Set(ByVal Value As Boolean)
            Me._TipoCaucaoTxAdm_RelAdmObr = Value
        End Set
    End Property

    Public Overridable Property DataAprov_RelAdmObr() As DateTime
        Get
            ' Throws InvalidOperationException if no approval date has been stored, rather than
            ' returning DateTime.MinValue.
            Return Me._DataAprov_RelAdmObr.Value
        End Get
        Set(ByVal Value As DateTime)
            ' Assigning any DateTime, DateTime.MinValue included, makes the field hold a value.
            Me._DataAprov_RelAdmObr = Value
        End Set
    End Property

    Public Overridable Property UsrAprov_RelAdmObr() As String
        Get
            Return Me._UsrAprov_RelAdmObr
        End Get
        Set(ByVal Value As String)
            Me._UsrAprov_RelAdmObr = Value
        End Set
    End Property

    Public Overridable Property CaucaoTxAdm_RelAdmObr() As Double
        Get
            Return Me._CaucaoTxAdm_RelAdmObr
        End Get
        Set(ByVal Value As Double)
            Me._CaucaoTxAdm_RelAdmObr = Value
        End Set
    End Property

    Public Overridable Property ImpostosTxAdm_RelAdmObr() As Double
        Get
            Return Me._ImpostosTxAdm_RelAdmObr
        End Get
        Set(ByVal Value As Double)
            Me._ImpostosTxAdm_RelAdmObr = Value
        End Set
    End Property

    Public Overridable Property PorcTxAdm_RelAdmObr() As Double
        Get
            Return Me._PorcTxAdm_RelAdmObr
        End Get
        Set(ByVal Value As Double)
            Me._PorcTxAdm_RelAdmObr = Value
        End Set
    End Property

    Public Overridable Property TipoTxAdm_RelAdmObr() As Boolean
        Get
            Return Me._TipoTxAdm_RelAdmObr
        End Get
        Set(ByVal Value As Boolean)
            Me._TipoTxAdm_RelAdmObr = Value
        End Set
    End Property

    Public Overridable Property NotaExplicativa_RelAdmObr() As String
        Get
            Return Me._NotaExplicativa_RelAdmObr
        End Get
        Set(ByVal Value As String)
            Me._NotaExplicativa_RelAdmObr = Value
        End Set
    End Property

#End Region


#Region " ColumnNames "
    ''' <summary>
    ''' Private by VB's class-level Dim; Nothing until the first ColumnNames call.
    ''' </summary>
    Dim cnd As _RelatorioAdmObra.RelatorioAdmObraColumnNames

    Public Function ColumnNames() As _RelatorioAdmObra.RelatorioAdmObraColumnNames
        ' Builds the object only if none is cached; there is no lock around the check.
        If cnd Is Nothing Then
            cnd = New _RelatorioAdmObra.RelatorioAdmObraColumnNames()
        End If

        Return cnd
    End Function
#End Region

End Class
