Imports System
Imports Talledex.UAU.DAL

'''<summary>
''' A simple info of TabNaturezaRendimentoReinf.
'''</summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class TabNaturezaRendimentoReinfInfo
    Inherits Info


#Region " Fields "

    '''<summary>MemberVariable  for
    ''' property Codigo_tnrr.</summary>
    Protected _Codigo_tnrr As String


    '''<summary>MemberVariable  for
    ''' property Descr_tnrr.</summary>
    Protected _Descr_tnrr As String


    '''<summary>MemberVariable  for
    ''' property AtInat_tnrr.</summary>
    Protected _AtInat_tnrr As Byte


    '''<summary>MemberVariable  for
    ''' property DataCad_tnrr.</summary>
    Protected _DataCad_tnrr As Date


    '''<summary>MemberVariable  for
    ''' property UsrCad_tnrr.</summary>
    Protected _UsrCad_tnrr As String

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
    Public Sub New(Codigo_tnrr As String, Descr_tnrr As String, AtInat_tnrr As Byte, DataCad_tnrr As Date, UsrCad_tnrr As String)
        ' Assigned through the Overridable properties, so subclass setter overrides run during
        ' construction. Codigo_tnrr and Descr_tnrr are adjacent Strings, so swapping them still
        ' compiles.
        Me.Codigo_tnrr = Codigo_tnrr
        Me.Descr_tnrr = Descr_tnrr
        ' Byte holds 0 to 255; a larger value converted into this parameter throws
        ' OverflowException under VB's default checked conversions.
        Me.AtInat_tnrr = AtInat_tnrr
        Me.DataCad_tnrr = DataCad_tnrr
        Me.UsrCad_tnrr = UsrCad_tnrr
    End Sub

#End Region

#Region " Properties "

    '''<summary>
    ''' Gets or Sets Codigo_tnrr.
    '''</summary>
    Public Overridable Property Codigo_tnrr() As String
        Get
            ' No trimming, length or format check; the code is returned exactly as set, Nothing
            ' included.
            Return _Codigo_tnrr
        End Get

        Set(Value As String)
            _Codigo_tnrr = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets Descr_tnrr.
    '''</summary>
    Public Overridable Property Descr_tnrr() As String
        Get
            Return _Descr_tnrr
        End Get

        Set(Value As String)
            _Descr_tnrr = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets AtInat_tnrr.
    '''</summary>
    Public Overridable Property AtInat_tnrr() As Byte
        Get
            Return _AtInat_tnrr
        End Get

        Set(Value As Byte)
            _AtInat_tnrr = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets DataCad_tnrr.
    '''</summary>
    Public Overridable Property DataCad_tnrr() As Date
        Get
            ' Unset, this returns Date's default, 1 January 0001 at midnight.
            Return _DataCad_tnrr
        End Get

        Set(Value As Date)
            _DataCad_tnrr = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets UsrCad_tnrr.
    '''</summary>
    Public Overridable Property UsrCad_tnrr() As String
        Get
            Return _UsrCad_tnrr
        End Get

        Set(Value As String)
            _UsrCad_tnrr = Value
        End Set
    End Property

#End Region

#Region " Methods "

    Private _columnNames As _TabNaturezaRendimentoReinf.TabNaturezaRendimentoReinfColumnNames
    Public Function ColumnNames() As _TabNaturezaRendimentoReinf.TabNaturezaRendimentoReinfColumnNames
        ' Built on the first call and reused, so repeated calls on one record return the same
        ' object.
        If _columnNames Is Nothing Then _columnNames = New _TabNaturezaRendimentoReinf.TabNaturezaRendimentoReinfColumnNames
        Return _columnNames
    End Function

#End Region

End Class
