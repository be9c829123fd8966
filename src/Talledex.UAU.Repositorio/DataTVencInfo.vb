' Holds one record of a String code and a DateTime as a data object deriving from Info. The record
' is filled either by the two-argument constructor or by setting properties, and ColumnNames
' returns a DataTVencColumnNames instance kept per object.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DataTVencInfo
    Inherits Info

    Private _CodTV_dtv As String
    ''' <summary>
    ''' Not nullable: an unset record holds DateTime.MinValue, not Nothing.
    ''' </summary>
    Private _Data_dtv As DateTime

    Sub New()
    End Sub

    ''' <summary>
    ''' Both assignments go through the Overridable properties, so a derived override runs before
    ''' construction ends.
    ''' </summary>
    Sub New(ByVal CodTV_dtv As String, ByVal Data_dtv As DateTime)
        Me.CodTV_dtv = CodTV_dtv
        Me.Data_dtv = Data_dtv
    End Sub

	Public Overridable Property CodTV_dtv() As String
		Get
			Return _CodTV_dtv
		End Get
		Set
			_CodTV_dtv = Value
		End Set
	End Property

	Public Overridable Property Data_dtv() As DateTime
		Get
			Return _Data_dtv
		End Get
		Set
			_Data_dtv = Value
		End Set
	End Property

	Public Function ColumnNames() As _DataTVenc.DataTVencColumnNames
		' Per-object Static local, created lazily once.
		Static columns As _DataTVenc.DataTVencColumnNames
		If columns Is Nothing Then
			columns = New _DataTVenc.DataTVencColumnNames()
		End If
		Return columns
	End Function
End Class
