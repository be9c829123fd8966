Imports System
Imports Talledex.UAU.DAL

'''<summary>
''' A simple info of TabIRRF.
'''</summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class TabIRRFInfo
    Inherits Info


#Region " Fields "

    '''<summary>MemberVariable  for
    ''' property Aliquota_IR.</summary>
    Private _Aliquota_IR As Double


    '''<summary>MemberVariable  for
    ''' property ValorLimite_IR.</summary>
    Private _ValorLimite_IR As Double


    '''<summary>MemberVariable  for
    ''' property ValorDeducao_IR.</summary>
    Private _ValorDeducao_IR As Double


    '''<summary>MemberVariable  for
    ''' property ValorInferior_IR.</summary>
    Private _ValorInferior_IR As Double


    '''<summary>MemberVariable  for
    ''' property UsrAlt_IR.</summary>
    Private _UsrAlt_IR As String


    '''<summary>MemberVariable  for
    ''' property DataAlt_IR.</summary>
    Private _DataAlt_IR As Date


    '''<summary>MemberVariable  for
    ''' property Ultima_IR.</summary>
    Private _Ultima_IR As Boolean


    '''<summary>MemberVariable  for
    ''' property DataInicioVig_IR.</summary>
    Private _DataInicioVig_IR As Date


    '''<summary>MemberVariable  for
    ''' property Tipo_IR.</summary>
    Private _Tipo_IR As Byte

#End Region

#Region " Constructors "

    '''<summary>
    ''' Constructor.
    '''</summary>
    Public Sub New()
    End Sub

    '''<summary>
    ''' Constructor.
    '''</summary>
    Public Sub New(Aliquota_IR As Double, ValorLimite_IR As Double, ValorDeducao_IR As Double, ValorInferior_IR As Double, UsrAlt_IR As String, DataAlt_IR As Date, Ultima_IR As Boolean, DataInicioVig_IR As Date, Tipo_IR As Byte)
        ' Assignments go through the Overridable properties, so a subclass's setter override runs
        ' here, before that subclass's constructor body. Public properties form the AutoDual COM
        ' interface; adding, removing or reordering them changes what COM clients bind to.
        Me.Aliquota_IR = Aliquota_IR
        ' ValorLimite_IR, ValorDeducao_IR and ValorInferior_IR are all Double and come in that
        ' order, so swapping two positional arguments still compiles.
        Me.ValorLimite_IR = ValorLimite_IR
        Me.ValorDeducao_IR = ValorDeducao_IR
        ' Nothing checks that ValorInferior_IR is at most ValorLimite_IR; both are stored as
        ' given.
        Me.ValorInferior_IR = ValorInferior_IR
        Me.UsrAlt_IR = UsrAlt_IR
        Me.DataAlt_IR = DataAlt_IR
        Me.Ultima_IR = Ultima_IR
        Me.DataInicioVig_IR = DataInicioVig_IR
        ' Byte holds 0 to 255; converting a larger value into this parameter throws
        ' OverflowException under VB's default checked conversions.
        Me.Tipo_IR = Tipo_IR
    End Sub

#End Region

#Region " Properties "

    '''<summary>
    ''' Gets or Sets Aliquota_IR.
    '''</summary>
    Public Overridable Property Aliquota_IR() As Double
        Get
            ' Double is binary floating point: 0.1 + 0.2 reads back as 0.30000000000000004.
            Return _Aliquota_IR
        End Get

        Set(Value As Double)
            _Aliquota_IR = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets ValorLimite_IR.
    '''</summary>
    Public Overridable Property ValorLimite_IR() As Double
        Get
            Return _ValorLimite_IR
        End Get

        Set(Value As Double)
            _ValorLimite_IR = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets ValorDeducao_IR.
    '''</summary>
    Public Overridable Property ValorDeducao_IR() As Double
        Get
            Return _ValorDeducao_IR
        End Get

        Set(Value As Double)
            _ValorDeducao_IR = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets ValorInferior_IR.
    '''</summary>
    Public Overridable Property ValorInferior_IR() As Double
        Get
            Return _ValorInferior_IR
        End Get

        Set(Value As Double)
            _ValorInferior_IR = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets UsrAlt_IR.
    '''</summary>
    Public Overridable Property UsrAlt_IR() As String
        Get
            Return _UsrAlt_IR
        End Get

        Set(Value As String)
            _UsrAlt_IR = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets DataAlt_IR.
    '''</summary>
    Public Overridable Property DataAlt_IR() As Date
        Get
            Return _DataAlt_IR
        End Get

        Set(Value As Date)
            _DataAlt_IR = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets Ultima_IR.
    '''</summary>
    Public Overridable Property Ultima_IR() As Boolean
        Get
            Return _Ultima_IR
        End Get

        Set(Value As Boolean)
            _Ultima_IR = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets DataInicioVig_IR.
    '''</summary>
    Public Overridable Property DataInicioVig_IR() As Date
        Get
            ' On a record made with New() and never set, this returns Date's default, 1 January
            ' 0001 at midnight.
            Return _DataInicioVig_IR
        End Get

        Set(Value As Date)
            _DataInicioVig_IR = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets Tipo_IR.
    '''</summary>
    Public Overridable Property Tipo_IR() As Byte
        Get
            Return _Tipo_IR
        End Get

        Set(Value As Byte)
            _Tipo_IR = Value
        End Set
    End Property

#End Region

#Region " Methods "

    Private _columnNames As _TabIRRF.TabIRRFColumnNames
    Public Function ColumnNames() As _TabIRRF.TabIRRFColumnNames
        ' Built on the first call and reused, so repeated calls on one record return the same
        ' object.
        If _columnNames Is Nothing Then _columnNames = New _TabIRRF.TabIRRFColumnNames
        Return _columnNames
    End Function

#End Region

End Class
