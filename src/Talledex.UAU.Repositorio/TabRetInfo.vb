Imports System
Imports Talledex.UAU.DAL

'''<summary>
''' A simple info of TabRet.
'''</summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class TabRetInfo
    Inherits Info


#Region " Fields "

    '''<summary>MemberVariable  for
    ''' property Num_ret.</summary>
    Private _Num_ret As Int16


    '''<summary>MemberVariable  for
    ''' property Descr_ret.</summary>
    Private _Descr_ret As String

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
    Public Sub New(Num_ret As Int16, Descr_ret As String)
        ' Assigned through the Overridable properties, so subclass setter overrides run during
        ' construction. Int16 holds -32768 to 32767; converting a value outside that into this
        ' parameter throws OverflowException under VB's default checked conversions.
        Me.Num_ret = Num_ret
        Me.Descr_ret = Descr_ret
    End Sub

#End Region

#Region " Properties "

    '''<summary>
    ''' Gets or Sets Num_ret.
    '''</summary>
    Public Overridable Property Num_ret() As Int16
        Get
            Return _Num_ret
        End Get

        Set(Value As Int16)
            _Num_ret = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets Descr_ret.
    '''</summary>
    Public Overridable Property Descr_ret() As String
        Get
            Return _Descr_ret
        End Get

        Set(Value As String)
            _Descr_ret = Value
        End Set
    End Property

#End Region

#Region " Methods "

    Private _columnNames As _TabRet.TabRetColumnNames
    Public Function ColumnNames() As _TabRet.TabRetColumnNames
        ' Built on the first call and reused for this record.
        If _columnNames Is Nothing Then _columnNames = New _TabRet.TabRetColumnNames
        Return _columnNames
    End Function

#End Region

End Class
