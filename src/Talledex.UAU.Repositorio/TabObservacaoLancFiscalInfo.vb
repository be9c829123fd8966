Imports System
Imports Talledex.UAU.DAL

'''<summary>
''' A simple info of TabObservacaoLancFiscal.
'''</summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class TabObservacaoLancFiscalInfo
    Inherits Info


#Region " Fields "

    '''<summary>MemberVariable  for
    ''' property Codigo_tolf.</summary>
    Private _Codigo_tolf As String


    '''<summary>MemberVariable  for
    ''' property Descr_tolf.</summary>
    Private _Descr_tolf As String


    '''<summary>MemberVariable  for
    ''' property AtInat_tolf.</summary>
    Private _AtInat_tolf As Byte


    '''<summary>MemberVariable  for
    ''' property DataCad_tolf.</summary>
    Private _DataCad_tolf As Date


    '''<summary>MemberVariable  for
    ''' property UsrCad_tolf.</summary>
    Private _UsrCad_tolf As String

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
    Public Sub New(Codigo_tolf As String, Descr_tolf As String, AtInat_tolf As Byte, DataCad_tolf As Date, UsrCad_tolf As String)
        ' Each assignment runs the Overridable setter, so a subclass override takes effect during
        ' construction. Codigo_tolf and Descr_tolf are adjacent Strings, so passing them swapped
        ' still compiles.
        Me.Codigo_tolf = Codigo_tolf
        Me.Descr_tolf = Descr_tolf
        ' AtInat_tolf is a Byte, 0 to 255; converting a larger value into it throws
        ' OverflowException under VB's default checked conversions.
        Me.AtInat_tolf = AtInat_tolf
        Me.DataCad_tolf = DataCad_tolf
        Me.UsrCad_tolf = UsrCad_tolf
    End Sub

#End Region

#Region " Properties "

    '''<summary>
    ''' Gets or Sets Codigo_tolf.
    '''</summary>
    Public Overridable Property Codigo_tolf() As String
        Get
            ' Stored and returned unchanged, with no trimming or length check; Nothing stays
            ' Nothing.
            Return _Codigo_tolf
        End Get

        Set(Value As String)
            _Codigo_tolf = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets Descr_tolf.
    '''</summary>
    Public Overridable Property Descr_tolf() As String
        Get
            Return _Descr_tolf
        End Get

        Set(Value As String)
            _Descr_tolf = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets AtInat_tolf.
    '''</summary>
    Public Overridable Property AtInat_tolf() As Byte
        Get
            Return _AtInat_tolf
        End Get

        Set(Value As Byte)
            _AtInat_tolf = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets DataCad_tolf.
    '''</summary>
    Public Overridable Property DataCad_tolf() As Date
        Get
            ' A record made with New() and never set returns 1 January 0001 at midnight here.
            Return _DataCad_tolf
        End Get

        Set(Value As Date)
            _DataCad_tolf = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets UsrCad_tolf.
    '''</summary>
    Public Overridable Property UsrCad_tolf() As String
        Get
            Return _UsrCad_tolf
        End Get

        Set(Value As String)
            _UsrCad_tolf = Value
        End Set
    End Property

#End Region

#Region " Methods "

    Private _columnNames As _TabObservacaoLancFiscal.TabObservacaoLancFiscalColumnNames
    Public Function ColumnNames() As _TabObservacaoLancFiscal.TabObservacaoLancFiscalColumnNames
        ' Built on the first call and reused, so repeated calls on one record return the same
        ' object.
        If _columnNames Is Nothing Then _columnNames = New _TabObservacaoLancFiscal.TabObservacaoLancFiscalColumnNames
        Return _columnNames
    End Function

#End Region

End Class
