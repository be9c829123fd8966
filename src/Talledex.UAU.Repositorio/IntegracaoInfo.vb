' Holds eight values as a plain data object and can hand out a matching IntegracaoColumnNames
' object. The class is exposed to COM through an AutoDual class interface. DataAlt_int is a
' nullable field behind a plain DateTime property. After the empty constructor it must be set
' before it is read, while DataCad_int starts at DateTime.MinValue. ColumnNames builds one
' column-name object per instance and reuses it.
Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class IntegracaoInfo
    Inherits Info


#Region " Protected Fields "

    ''' <summary>
    ''' These fields are Protected, so subclasses can change them directly and bypass the
    ''' Overridable properties.
    ''' </summary>
    Protected _Num_int As Integer
    Protected _Nome_int As String
    Protected _Descr_int As String
    Protected _UsrCad_int As String
    ''' <summary>
    ''' DataCad_int is not nullable, so after the empty constructor it holds DateTime.MinValue
    ''' rather than a missing value.
    ''' </summary>
    Protected _DataCad_int As DateTime
    Protected _UsrAlt_int As String
    ''' <summary>
    ''' DataAlt_int is the only nullable field, and it starts with no value after the empty
    ''' constructor.
    ''' </summary>
    Protected _DataAlt_int As Nullable(Of DateTime)
    Protected _Ativo_int As Boolean

#End Region


#Region " Constructors "

    ''' <summary>
    ''' Leaves DataAlt_int with no value, DataCad_int at DateTime.MinValue, the strings at Nothing,
    ''' Num_int at 0 and Ativo_int at False.
    ''' </summary>
    Public Sub New()
        ' Empty constructor
    End Sub


    Public Sub New( _
	  ByVal Num_int As Integer, _
	  ByVal Nome_int As String, _
	  ByVal Descr_int As String, _
	  ByVal UsrCad_int As String, _
	  ByVal DataCad_int As DateTime, _
	  ByVal UsrAlt_int As String, _
	  ByVal DataAlt_int As DateTime, _
	  ByVal Ativo_int As Boolean)

        ' Assigning through the Overridable properties lets a subclass's setter override run
        ' during construction.
        Me.Num_int = Num_int
        Me.Nome_int = Nome_int
        Me.Descr_int = Descr_int
        Me.UsrCad_int = UsrCad_int
        Me.DataCad_int = DataCad_int
        Me.UsrAlt_int = UsrAlt_int
        ' DataAlt_int arrives as a plain DateTime, so an object built here always has it set.
        Me.DataAlt_int = DataAlt_int
        Me.Ativo_int = Ativo_int

    End Sub


#End Region


#Region " Public Properties "

	Public Overridable Property Num_int() As Integer
		Get
			Return _Num_int
     	End Get
			Set(ByVal value As Integer)
				_Num_int = value
			End Set
    End Property


	Public Overridable Property Nome_int() As String
		Get
			Return _Nome_int
     	End Get
			Set(ByVal value As String)
				_Nome_int = value
			End Set
    End Property


	Public Overridable Property Descr_int() As String
		Get
			Return _Descr_int
     	End Get
			Set(ByVal value As String)
				_Descr_int = value
			End Set
    End Property


	Public Overridable Property UsrCad_int() As String
		Get
			Return _UsrCad_int
     	End Get
			Set(ByVal value As String)
				_UsrCad_int = value
			End Set
    End Property


	Public Overridable Property DataCad_int() As DateTime
		Get
			Return _DataCad_int
     	End Get
			Set(ByVal value As DateTime)
				_DataCad_int = value
			End Set
    End Property


	Public Overridable Property UsrAlt_int() As String
		Get
			Return _UsrAlt_int
     	End Get
			Set(ByVal value As String)
				_UsrAlt_int = value
			End Set
    End Property


	''' <summary>
	''' The getter converts the nullable field to DateTime and throws InvalidOperationException when
	''' no value has been set. The setter always stores a value, so the field cannot be cleared
	''' through this property.
	''' </summary>
	Public Overridable Property DataAlt_int() As DateTime
		Get
			Return _DataAlt_int
     	End Get
			Set(ByVal value As DateTime)
				_DataAlt_int = value
			End Set
    End Property


	Public Overridable Property Ativo_int() As Boolean
		Get
			Return _Ativo_int
     	End Get
			Set(ByVal value As Boolean)
				_Ativo_int = value
			End Set
    End Property


#End Region

#Region " Column name collection "

    ''' <summary>
    ''' This is not Overrides, so a call made through an Info-typed reference does not reach this
    ''' method.
    ''' </summary>
    Overloads Function ColumnNames() As _Integracao.IntegracaoColumnNames

        ' This Static local is kept per instance: it is created on the first call and returned on
        ' later ones.
        Static _ColumnNames As _Integracao.IntegracaoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _Integracao.IntegracaoColumnNames
        End If
        ' The CType is to the variable's own type and has no effect.
        Return CType(_ColumnNames, _Integracao.IntegracaoColumnNames)

    End Function

#End Region

End Class
