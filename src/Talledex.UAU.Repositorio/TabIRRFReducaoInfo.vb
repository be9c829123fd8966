Imports System
Imports Talledex.UAU.DAL

'''<summary>
''' A simple info of TabIRRFReducao.
'''</summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class TabIRRFReducaoInfo
    Inherits Info


#Region " Fields "

    '''<summary>MemberVariable  for
    ''' property DataInicioVig_IRRed.</summary>
    Protected _DataInicioVig_IRRed As Date


    '''<summary>MemberVariable  for
    ''' property ValorInferior_IRRed.</summary>
    Protected _ValorInferior_IRRed As Double


    '''<summary>MemberVariable  for
    ''' property ValorLimite_IRRed.</summary>
    Protected _ValorLimite_IRRed As Double


    '''<summary>MemberVariable  for
    ''' property ValorReducao_IRRed.</summary>
    Protected _ValorReducao_IRRed As Double


    '''<summary>MemberVariable  for
    ''' property FatorReducao_IRRed.</summary>
    Protected _FatorReducao_IRRed As Double


    '''<summary>MemberVariable  for
    ''' property UsrAlt_IRRed.</summary>
    Protected _UsrAlt_IRRed As String


    '''<summary>MemberVariable  for
    ''' property DataAlt_IRRed.</summary>
    Protected _DataAlt_IRRed As Date


    '''<summary>MemberVariable  for
    ''' property Num_IRRed.</summary>
    Protected _Num_IRRed As Integer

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
    Public Sub New(DataInicioVig_IRRed As Date, ValorInferior_IRRed As Double, ValorLimite_IRRed As Double, ValorReducao_IRRed As Double, FatorReducao_IRRed As Double, UsrAlt_IRRed As String, DataAlt_IRRed As Date, Num_IRRed As Integer)
        ' Assignments go through the Overridable properties, so a subclass's setter override runs
        ' here before its own constructor body. The backing fields are Protected, so a subclass
        ' can also write them directly and bypass those setters. Public properties make up the
        ' AutoDual COM interface.
        Me.DataInicioVig_IRRed = DataInicioVig_IRRed
        ' ValorInferior_IRRed through FatorReducao_IRRed are four Doubles in a row, so swapping
        ' positional arguments still compiles. No check keeps ValorInferior_IRRed at or below
        ' ValorLimite_IRRed.
        Me.ValorInferior_IRRed = ValorInferior_IRRed
        Me.ValorLimite_IRRed = ValorLimite_IRRed
        Me.ValorReducao_IRRed = ValorReducao_IRRed
        ' Double stores binary fractions: 0.1 + 0.2 reads back as 0.30000000000000004, so
        ' arithmetic on this factor can leave small residues.
        Me.FatorReducao_IRRed = FatorReducao_IRRed
        Me.UsrAlt_IRRed = UsrAlt_IRRed
        Me.DataAlt_IRRed = DataAlt_IRRed
        ' Num_IRRed is an Integer; a record made with New() starts at 0.
        Me.Num_IRRed = Num_IRRed
    End Sub

#End Region

#Region " Properties "

    '''<summary>
    ''' Gets or Sets DataInicioVig_IRRed.
    '''</summary>
    Public Overridable Property DataInicioVig_IRRed() As Date
        Get
            ' Unset, this returns Date's default, 1 January 0001 at midnight.
            Return _DataInicioVig_IRRed
        End Get

        Set(Value As Date)
            _DataInicioVig_IRRed = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets ValorInferior_IRRed.
    '''</summary>
    Public Overridable Property ValorInferior_IRRed() As Double
        Get
            Return _ValorInferior_IRRed
        End Get

        Set(Value As Double)
            _ValorInferior_IRRed = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets ValorLimite_IRRed.
    '''</summary>
    Public Overridable Property ValorLimite_IRRed() As Double
        Get
            Return _ValorLimite_IRRed
        End Get

        Set(Value As Double)
            _ValorLimite_IRRed = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets ValorReducao_IRRed.
    '''</summary>
    Public Overridable Property ValorReducao_IRRed() As Double
        Get
            Return _ValorReducao_IRRed
        End Get

        Set(Value As Double)
            _ValorReducao_IRRed = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets FatorReducao_IRRed.
    '''</summary>
    Public Overridable Property FatorReducao_IRRed() As Double
        Get
            Return _FatorReducao_IRRed
        End Get

        Set(Value As Double)
            _FatorReducao_IRRed = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets UsrAlt_IRRed.
    '''</summary>
    Public Overridable Property UsrAlt_IRRed() As String
        Get
            Return _UsrAlt_IRRed
        End Get

        Set(Value As String)
            _UsrAlt_IRRed = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets DataAlt_IRRed.
    '''</summary>
    Public Overridable Property DataAlt_IRRed() As Date
        Get
            Return _DataAlt_IRRed
        End Get

        Set(Value As Date)
            _DataAlt_IRRed = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets Num_IRRed.
    '''</summary>
    Public Overridable Property Num_IRRed() As Integer
        Get
            Return _Num_IRRed
        End Get

        Set(Value As Integer)
            _Num_IRRed = Value
        End Set
    End Property

#End Region

#Region " Methods "

    Private _columnNames As _TabIRRFReducao.TabIRRFReducaoColumnNames
    Public Function ColumnNames() As _TabIRRFReducao.TabIRRFReducaoColumnNames
        ' One instance per record, built on the first call and returned again on later calls.
        If _columnNames Is Nothing Then _columnNames = New _TabIRRFReducao.TabIRRFReducaoColumnNames
        Return _columnNames
    End Function

#End Region

End Class
