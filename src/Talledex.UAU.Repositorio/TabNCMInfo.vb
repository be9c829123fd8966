Imports System
Imports Talledex.UAU.DAL

'''<summary>
''' A simple info of TabNCM.
'''</summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class TabNCMInfo
    Inherits Info


#Region " Fields "

    '''<summary>MemberVariable  for
    ''' property Codigo_ncm.</summary>
    Private _Codigo_ncm As String


    '''<summary>MemberVariable  for
    ''' property Descr_ncm.</summary>
    Private _Descr_ncm As String


    '''<summary>MemberVariable  for
    ''' property AtInat_ncm.</summary>
    Private _AtInat_ncm As Byte


    '''<summary>MemberVariable  for
    ''' property DataCad_ncm.</summary>
    Private _DataCad_ncm As Date


    '''<summary>MemberVariable  for
    ''' property UsrCad_ncm.</summary>
    Private _UsrCad_ncm As String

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
    Public Sub New(Codigo_ncm As String, Descr_ncm As String, AtInat_ncm As Byte, DataCad_ncm As Date, UsrCad_ncm As String)
        ' Assigned through the Overridable properties, so subclass setter overrides run during
        ' construction; the Private fields are reachable only through them. Codigo_ncm and
        ' Descr_ncm are adjacent Strings, so a swap still compiles.
        Me.Codigo_ncm = Codigo_ncm
        Me.Descr_ncm = Descr_ncm
        ' Byte range is 0 to 255; converting a larger value into it throws OverflowException under
        ' VB's default checked conversions.
        Me.AtInat_ncm = AtInat_ncm
        Me.DataCad_ncm = DataCad_ncm
        Me.UsrCad_ncm = UsrCad_ncm
    End Sub

#End Region

#Region " Properties "

    '''<summary>
    ''' Gets or Sets Codigo_ncm.
    '''</summary>
    Public Overridable Property Codigo_ncm() As String
        Get
            ' Returned exactly as set: no trimming, padding or length check.
            Return _Codigo_ncm
        End Get

        Set(Value As String)
            _Codigo_ncm = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets Descr_ncm.
    '''</summary>
    Public Overridable Property Descr_ncm() As String
        Get
            Return _Descr_ncm
        End Get

        Set(Value As String)
            _Descr_ncm = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets AtInat_ncm.
    '''</summary>
    Public Overridable Property AtInat_ncm() As Byte
        Get
            Return _AtInat_ncm
        End Get

        Set(Value As Byte)
            _AtInat_ncm = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets DataCad_ncm.
    '''</summary>
    Public Overridable Property DataCad_ncm() As Date
        Get
            ' Unset, this holds Date's default, 1 January 0001 at midnight.
            Return _DataCad_ncm
        End Get

        Set(Value As Date)
            _DataCad_ncm = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets UsrCad_ncm.
    '''</summary>
    Public Overridable Property UsrCad_ncm() As String
        Get
            Return _UsrCad_ncm
        End Get

        Set(Value As String)
            _UsrCad_ncm = Value
        End Set
    End Property

#End Region

#Region " Methods "

    Private _columnNames As _TabNCM.TabNCMColumnNames
    Public Function ColumnNames() As _TabNCM.TabNCMColumnNames
        ' Created on the first call, then the same object is returned for this record.
        If _columnNames Is Nothing Then _columnNames = New _TabNCM.TabNCMColumnNames
        Return _columnNames
    End Function

#End Region

End Class
