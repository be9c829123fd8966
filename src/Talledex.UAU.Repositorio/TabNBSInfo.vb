Imports System
Imports Talledex.UAU.DAL

'''<summary>
''' A simple info of TabNBS.
'''</summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class TabNBSInfo
    Inherits Info


#Region " Fields "

    '''<summary>MemberVariable  for
    ''' property Codigo_nbs.</summary>
    Protected _Codigo_nbs As String


    '''<summary>MemberVariable  for
    ''' property Descr_nbs.</summary>
    Protected _Descr_nbs As String


    '''<summary>MemberVariable  for
    ''' property AtInat_nbs.</summary>
    Protected _AtInat_nbs As Byte


    '''<summary>MemberVariable  for
    ''' property DataCad_nbs.</summary>
    Protected _DataCad_nbs As Date


    '''<summary>MemberVariable  for
    ''' property UsrCad_nbs.</summary>
    Protected _UsrCad_nbs As String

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
    Public Sub New(Codigo_nbs As String, Descr_nbs As String, AtInat_nbs As Byte, DataCad_nbs As Date, UsrCad_nbs As String)
        ' Each assignment calls the Overridable property, so a subclass override of a setter runs
        ' during construction. Codigo_nbs and Descr_nbs are Strings in adjacent positions, so a
        ' swap compiles.
        Me.Codigo_nbs = Codigo_nbs
        Me.Descr_nbs = Descr_nbs
        ' AtInat_nbs is a Byte, 0 to 255; a larger value converted into it throws
        ' OverflowException under VB's default checked conversions.
        Me.AtInat_nbs = AtInat_nbs
        Me.DataCad_nbs = DataCad_nbs
        Me.UsrCad_nbs = UsrCad_nbs
    End Sub

#End Region

#Region " Properties "

    '''<summary>
    ''' Gets or Sets Codigo_nbs.
    '''</summary>
    Public Overridable Property Codigo_nbs() As String
        Get
            ' Kept exactly as set, with no trimming or length check; Nothing stays Nothing.
            Return _Codigo_nbs
        End Get

        Set(Value As String)
            _Codigo_nbs = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets Descr_nbs.
    '''</summary>
    Public Overridable Property Descr_nbs() As String
        Get
            Return _Descr_nbs
        End Get

        Set(Value As String)
            _Descr_nbs = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets AtInat_nbs.
    '''</summary>
    Public Overridable Property AtInat_nbs() As Byte
        Get
            Return _AtInat_nbs
        End Get

        Set(Value As Byte)
            _AtInat_nbs = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets DataCad_nbs.
    '''</summary>
    Public Overridable Property DataCad_nbs() As Date
        Get
            ' A record made with New() and never set returns 1 January 0001 at midnight here.
            Return _DataCad_nbs
        End Get

        Set(Value As Date)
            _DataCad_nbs = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets UsrCad_nbs.
    '''</summary>
    Public Overridable Property UsrCad_nbs() As String
        Get
            Return _UsrCad_nbs
        End Get

        Set(Value As String)
            _UsrCad_nbs = Value
        End Set
    End Property

#End Region

#Region " Methods "

    Private _columnNames As _TabNBS.TabNBSColumnNames
    Public Function ColumnNames() As _TabNBS.TabNBSColumnNames
        ' Built once per record on the first call and returned on every later call.
        If _columnNames Is Nothing Then _columnNames = New _TabNBS.TabNBSColumnNames
        Return _columnNames
    End Function

#End Region

End Class
