' Carries one PesJurRepresentante row, which pairs two person codes with a registration code, date
' and user, as a COM-visible data object. Every field is non-nullable or a string, so no getter
' can throw, and unset members simply return their type defaults. ColumnNames returns a DAL
' column-name helper that is created lazily and cached per instance.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' The generated dual COM interface follows the public members, so their order and signatures are
''' part of the COM contract.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class PesJurRepresentanteInfo
    Inherits Info

#Region "Atributos"

    ''' <summary>
    ''' Both codes are plain Integer, so 0 after the parameterless constructor is indistinguishable
    ''' from an assigned 0.
    ''' </summary>
    Private _CodPesJur_pjr As Integer
    Private _CodPesFis_pjr As Integer
    Private _CodCad_pjr As String
    Private _DataCad_pjr As DateTime
    Private _UsrCad_pjr As String

#End Region

#Region "Construtores"

    ''' <summary>
    ''' Leaves both codes at 0, DataCad_pjr at DateTime.MinValue and the strings at Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Sets values through the Overridable properties, so any derived setter override runs before
    ''' the derived constructor body.
    ''' </summary>
    Public Sub New(ByVal CodPesJur_pjr As Integer, ByVal CodPesFis_pjr As Integer, ByVal CodCad_pjr As String, ByVal DataCad_pjr As DateTime, ByVal UsrCad_pjr As String)
        Me.CodPesJur_pjr = CodPesJur_pjr
        Me.CodPesFis_pjr = CodPesFis_pjr
        Me.CodCad_pjr = CodCad_pjr
        Me.DataCad_pjr = DataCad_pjr
        Me.UsrCad_pjr = UsrCad_pjr
    End Sub
#End Region

#Region "Propriedades"

    Public Overridable Property CodPesJur_pjr() As Integer
        Get
            Return _CodPesJur_pjr
        End Get
        Set(ByVal Value As Integer)
            _CodPesJur_pjr = Value
        End Set
    End Property

    Public Overridable Property CodPesFis_pjr() As Integer
        Get
            Return _CodPesFis_pjr
        End Get
        Set(ByVal Value As Integer)
            _CodPesFis_pjr = Value
        End Set
    End Property

    Public Overridable Property CodCad_pjr() As String
        Get
            Return _CodCad_pjr
        End Get
        Set(ByVal Value As String)
            _CodCad_pjr = Value
        End Set
    End Property

    Public Overridable Property DataCad_pjr() As DateTime
        Get
            Return _DataCad_pjr
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_pjr = Value
        End Set
    End Property

    Public Overridable Property UsrCad_pjr() As String
        Get
            Return _UsrCad_pjr
        End Get
        Set(ByVal Value As String)
            _UsrCad_pjr = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Holds the helper once ColumnNames has been called; Nothing before then.
    ''' </summary>
    Private _columnNames As _PesJurRepresentante.PesJurRepresentanteColumnNames
    Public Function ColumnNames() As _PesJurRepresentante.PesJurRepresentanteColumnNames
        ' Only the first call constructs the helper; every later call returns it unchanged.
        If (_columnNames Is Nothing) Then
            _columnNames = New _PesJurRepresentante.PesJurRepresentanteColumnNames()
        End If
        Return _columnNames
    End Function

End Class
