' Holds one record pairing a string code with an integer number, plus a registration date and user
' name, in protected fields behind overridable pass-through properties that an AutoDual class
' interface also exposes to COM. Values arrive through the four-argument constructor or through
' individual setters. Neither path validates or transforms them, so Nothing strings and default
' dates pass straight through. ColumnNames lazily supplies one column-names object per instance.
Imports System
Imports Talledex.UAU.DAL

'''<summary>
''' A simple info of TabNaturezaRendimentoReinfCodigoImposto.
'''</summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class TabNaturezaRendimentoReinfCodigoImpostoInfo
    Inherits Info


#Region " Fields "

    '''<summary>MemberVariable  for
    ''' property CodigoTnrr_tnrci.</summary>
    Protected _CodigoTnrr_tnrci As String


    '''<summary>MemberVariable  for
    ''' property NumCimp_tnrci.</summary>
    Protected _NumCimp_tnrci As Integer


    '''<summary>MemberVariable  for
    ''' property DataCad_tnrci.</summary>
    Protected _DataCad_tnrci As Date


    '''<summary>MemberVariable  for
    ''' property UsrCad_tnrci.</summary>
    Protected _UsrCad_tnrci As String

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
    Public Sub New(CodigoTnrr_tnrci As String, NumCimp_tnrci As Integer, DataCad_tnrci As Date, UsrCad_tnrci As String)
        ' Setting through properties instead of fields lets a subclass override intercept each of
        ' the four values at construction time.
        Me.CodigoTnrr_tnrci = CodigoTnrr_tnrci
        Me.NumCimp_tnrci = NumCimp_tnrci
        Me.DataCad_tnrci = DataCad_tnrci
        Me.UsrCad_tnrci = UsrCad_tnrci
    End Sub

#End Region

#Region " Properties "

    '''<summary>
    ''' Gets or Sets CodigoTnrr_tnrci.
    '''</summary>
    Public Overridable Property CodigoTnrr_tnrci() As String
        Get
            Return _CodigoTnrr_tnrci
        End Get

        Set(Value As String)
            _CodigoTnrr_tnrci = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets NumCimp_tnrci.
    '''</summary>
    Public Overridable Property NumCimp_tnrci() As Integer
        Get
            ' The Integer field stays 0 when the parameterless constructor is used and no setter
            ' runs.
            Return _NumCimp_tnrci
        End Get

        Set(Value As Integer)
            _NumCimp_tnrci = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets DataCad_tnrci.
    '''</summary>
    Public Overridable Property DataCad_tnrci() As Date
        Get
            Return _DataCad_tnrci
        End Get

        Set(Value As Date)
            _DataCad_tnrci = Value
        End Set
    End Property


    '''<summary>
    ''' Gets or Sets UsrCad_tnrci.
    '''</summary>
    Public Overridable Property UsrCad_tnrci() As String
        Get
            Return _UsrCad_tnrci
        End Get

        Set(Value As String)
            _UsrCad_tnrci = Value
        End Set
    End Property

#End Region

#Region " Methods "

    ''' <summary>
    ''' Remains Nothing until ColumnNames is first called on this instance.
    ''' </summary>
    Private _columnNames As _TabNaturezaRendimentoReinfCodigoImposto.TabNaturezaRendimentoReinfCodigoImpostoColumnNames
    Public Function ColumnNames() As _TabNaturezaRendimentoReinfCodigoImposto.TabNaturezaRendimentoReinfCodigoImpostoColumnNames
        ' Only the first call constructs the object; later calls return the cached one, so every
        ' caller on this instance shares it.
        If _columnNames Is Nothing Then _columnNames = New _TabNaturezaRendimentoReinfCodigoImposto.TabNaturezaRendimentoReinfCodigoImpostoColumnNames
        Return _columnNames
    End Function

#End Region

End Class
