Imports System
Imports Talledex.UAU.DAL

'''<summary>
''' A simple info of TabTipoServicoReinf.
'''</summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class TabTipoServicoReinfInfo
    Inherits Info


#Region " Fields "

    '''<summary>MemberVariable  for
    ''' property Codigo_ttsr.</summary>
    Private _Codigo_ttsr As String


    '''<summary>MemberVariable  for
    ''' property Descr_ttsr.</summary>
    Private _Descr_ttsr As String


    '''<summary>MemberVariable  for
    ''' property UsrCad_ttsr.</summary>
    Private _UsrCad_ttsr As String


    '''<summary>MemberVariable  for
    ''' property DataCad_ttsr.</summary>
    Private _DataCad_ttsr As Date


    '''<summary>MemberVariable  for
    ''' property AtInat_ttsr.</summary>
    Private _AtInat_ttsr As Byte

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
    Public Sub New(Codigo_ttsr As String, Descr_ttsr As String, UsrCad_ttsr As String, DataCad_ttsr As Date, AtInat_ttsr As Byte)
        ' The parameter order here is Codigo, Descr, UsrCad, DataCad, AtInat, unlike TabNBSInfo
        ' and similar records, which take AtInat before DataCad and UsrCad. Codigo_ttsr,
        ' Descr_ttsr and UsrCad_ttsr are all Strings, so a misplaced argument still compiles.
        Me.Codigo_ttsr = Codigo_ttsr
        Me.Descr_ttsr = Descr_ttsr
        Me.UsrCad_ttsr = UsrCad_ttsr
        Me.DataCad_ttsr = DataCad_ttsr
        ' Byte holds 0 to 255; converting a larger value into it throws OverflowException under
        ' VB's default checked conversions.
        Me.AtInat_ttsr = AtInat_ttsr
    End Sub

#End Region

#Region " Properties "

    '''<summary>
    ''' Gets or Sets Codigo_ttsr.
    '''</summary>
    Public Overridable Property Codigo_ttsr() As String
        Get
            ' Returned exactly as set, with no trimming or length check.
            Return _Codigo_ttsr
        End Get

        Set(Value As String)
            _Codigo_ttsr = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets Descr_ttsr.
    '''</summary>
    Public Overridable Property Descr_ttsr() As String
        Get
            Return _Descr_ttsr
        End Get

        Set(Value As String)
            _Descr_ttsr = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets UsrCad_ttsr.
    '''</summary>
    Public Overridable Property UsrCad_ttsr() As String
        Get
            Return _UsrCad_ttsr
        End Get

        Set(Value As String)
            _UsrCad_ttsr = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets DataCad_ttsr.
    '''</summary>
    Public Overridable Property DataCad_ttsr() As Date
        Get
            ' Unset, this returns Date's default, 1 January 0001 at midnight.
            Return _DataCad_ttsr
        End Get

        Set(Value As Date)
            _DataCad_ttsr = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets AtInat_ttsr.
    '''</summary>
    Public Overridable Property AtInat_ttsr() As Byte
        Get
            Return _AtInat_ttsr
        End Get

        Set(Value As Byte)
            _AtInat_ttsr = Value
        End Set
    End Property

#End Region

#Region " Methods "

    Private _columnNames As _TabTipoServicoReinf.TabTipoServicoReinfColumnNames
    Public Function ColumnNames() As _TabTipoServicoReinf.TabTipoServicoReinfColumnNames
        ' Built on the first call and reused, so repeated calls on one record return the same
        ' object.
        If _columnNames Is Nothing Then _columnNames = New _TabTipoServicoReinf.TabTipoServicoReinfColumnNames
        Return _columnNames
    End Function

#End Region

End Class
