' Holds six values of one record in a mutable, COM-visible object, with Overridable properties
' over Protected fields and a column-name object cached per instance. None of the fields is
' nullable, so an object from the parameterless constructor reads as 0, Nothing or Date.MinValue
' rather than throwing.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class AcordoCorporativoInsumosUFInfo
	Inherits Info

#Region "Atributos"

    Protected _ID_aciuf as integer
    Protected _CodIns_aciuf as String
    ''' <summary>
    ''' UF_aciuf is stored as given, with no length check or case normalisation here.
    ''' </summary>
    Protected _UF_aciuf as String
    ''' <summary>
    ''' EmAcordo_aciuf is a byte, so only 0 to 255 fit. This class imposes no narrower set of
    ''' values.
    ''' </summary>
    Protected _EmAcordo_aciuf as byte
    Protected _Usr_aciuf as String
    Protected _Data_aciuf as Date

#End Region
#Region "Construtores"

    Public Sub New()

    End Sub

	''' <summary>
	''' Assigns each argument through its property, so derived overrides see these values during
	''' construction.
	''' </summary>
	Public Sub New (ID_aciuf As integer,CodIns_aciuf As String,UF_aciuf As String,EmAcordo_aciuf As byte,Usr_aciuf As String,Data_aciuf As Date)
		Me.ID_aciuf = ID_aciuf
		Me.CodIns_aciuf = CodIns_aciuf
		Me.UF_aciuf = UF_aciuf
		Me.EmAcordo_aciuf = EmAcordo_aciuf
		Me.Usr_aciuf = Usr_aciuf
		Me.Data_aciuf = Data_aciuf
	End Sub

#End Region
#Region "Propriedades"

    Public Overridable Property ID_aciuf() As integer
        Get
            return _ID_aciuf
        End Get
        Set
            _ID_aciuf = value
        End Set
    End Property

    Public Overridable Property CodIns_aciuf() As String
        Get
            return _CodIns_aciuf
        End Get
        Set
            _CodIns_aciuf = value
        End Set
    End Property

    Public Overridable Property UF_aciuf() As String
        Get
            return _UF_aciuf
        End Get
        Set
            _UF_aciuf = value
        End Set
    End Property

    Public Overridable Property EmAcordo_aciuf() As byte
        Get
            return _EmAcordo_aciuf
        End Get
        Set
            _EmAcordo_aciuf = value
        End Set
    End Property

    Public Overridable Property Usr_aciuf() As String
        Get
            return _Usr_aciuf
        End Get
        Set
            _Usr_aciuf = value
        End Set
    End Property

    Public Overridable Property Data_aciuf() As Date
        Get
            return _Data_aciuf
        End Get
        Set
            _Data_aciuf = value
        End Set
    End Property

#End Region
#Region "Metodos Públicos"

	Private _ColumnNames as _AcordoCorporativoInsumosUF.AcordoCorporativoInsumosUFColumnNames
	''' <summary>
	''' Creates the column-name object on the first call and reuses it afterwards for this instance.
	''' </summary>
	Public Function ColumnNames() as _AcordoCorporativoInsumosUF.AcordoCorporativoInsumosUFColumnNames
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _AcordoCorporativoInsumosUF.AcordoCorporativoInsumosUFColumnNames
		End If
		Return _ColumnNames
	End Function

#End Region
End Class
