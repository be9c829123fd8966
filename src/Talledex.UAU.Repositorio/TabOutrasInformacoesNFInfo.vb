Imports System
Imports Talledex.UAU.DAL

'''<summary>
''' A simple info of TabOutrasInformacoesNF.
'''</summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class TabOutrasInformacoesNFInfo
    Inherits Info


#Region " Fields "

    '''<summary>MemberVariable  for
    ''' property Num_toinf.</summary>
    Protected _Num_toinf As Integer


    '''<summary>MemberVariable  for
    ''' property Descr_toinf.</summary>
    Protected _Descr_toinf As String


    '''<summary>MemberVariable  for
    ''' property Mensagem_toinf.</summary>
    Protected _Mensagem_toinf As String


    '''<summary>MemberVariable  for
    ''' property AtInat_toinf.</summary>
    Protected _AtInat_toinf As Byte


    '''<summary>MemberVariable  for
    ''' property DataCad_toinf.</summary>
    Protected _DataCad_toinf As Date


    '''<summary>MemberVariable  for
    ''' property UsrCad_toinf.</summary>
    Protected _UsrCad_toinf As String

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
    Public Sub New(Num_toinf As Integer, Descr_toinf As String, Mensagem_toinf As String, AtInat_toinf As Byte, DataCad_toinf As Date, UsrCad_toinf As String)
        ' Assigned through the Overridable properties; the fields are Protected, so subclasses may
        ' also write them directly, bypassing those setters. Descr_toinf and Mensagem_toinf are
        ' adjacent Strings, so a swap still compiles. Num_toinf is an Integer and starts at 0 on a
        ' record made with New().
        Me.Num_toinf = Num_toinf
        Me.Descr_toinf = Descr_toinf
        Me.Mensagem_toinf = Mensagem_toinf
        ' Byte holds 0 to 255; a larger value converted into this parameter throws
        ' OverflowException under VB's default checked conversions.
        Me.AtInat_toinf = AtInat_toinf
        Me.DataCad_toinf = DataCad_toinf
        Me.UsrCad_toinf = UsrCad_toinf
    End Sub

#End Region

#Region " Properties "

    '''<summary>
    ''' Gets or Sets Num_toinf.
    '''</summary>
    Public Overridable Property Num_toinf() As Integer
        Get
            Return _Num_toinf
        End Get

        Set(Value As Integer)
            _Num_toinf = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets Descr_toinf.
    '''</summary>
    Public Overridable Property Descr_toinf() As String
        Get
            Return _Descr_toinf
        End Get

        Set(Value As String)
            _Descr_toinf = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets Mensagem_toinf.
    '''</summary>
    Public Overridable Property Mensagem_toinf() As String
        Get
            ' Stored as given, with no length limit, trimming or line-break handling here.
            Return _Mensagem_toinf
        End Get

        Set(Value As String)
            _Mensagem_toinf = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets AtInat_toinf.
    '''</summary>
    Public Overridable Property AtInat_toinf() As Byte
        Get
            Return _AtInat_toinf
        End Get

        Set(Value As Byte)
            _AtInat_toinf = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets DataCad_toinf.
    '''</summary>
    Public Overridable Property DataCad_toinf() As Date
        Get
            ' Unset, this returns Date's default, 1 January 0001 at midnight.
            Return _DataCad_toinf
        End Get

        Set(Value As Date)
            _DataCad_toinf = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets UsrCad_toinf.
    '''</summary>
    Public Overridable Property UsrCad_toinf() As String
        Get
            Return _UsrCad_toinf
        End Get

        Set(Value As String)
            _UsrCad_toinf = Value
        End Set
    End Property

#End Region

#Region " Methods "

    Private _columnNames As _TabOutrasInformacoesNF.TabOutrasInformacoesNFColumnNames
    Public Function ColumnNames() As _TabOutrasInformacoesNF.TabOutrasInformacoesNFColumnNames
        ' Built on the first call and reused, so one record always returns the same object.
        If _columnNames Is Nothing Then _columnNames = New _TabOutrasInformacoesNF.TabOutrasInformacoesNFColumnNames
        Return _columnNames
    End Function

#End Region

End Class
