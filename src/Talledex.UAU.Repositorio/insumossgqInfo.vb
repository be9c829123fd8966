' Holds eight values as a plain data object and can hand out a matching insumossgqColumnNames
' object. The class is exposed to COM through an AutoDual class interface. Values go in through
' the eight-argument constructor or property by property. Verifi_ins is the one nullable field,
' read back as a Byte so that reading it never fails. ColumnNames builds its column-name object
' once per instance and then reuses it.
Imports Talledex.UAU.DAL


<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class insumossgqInfo
    Inherits Info


#Region " Private Fields "

    ''' <summary>
    ''' These fields are Private, so subclasses reach them only through the Overridable properties.
    ''' </summary>
    Private _CodInsumo_ins As String
    Private _Crite_ins As String
    Private _Especi_ins As String
    Private _Iden_ins As String
    Private _Orienta_ins As String
    Private _Obs_ins As String
    ''' <summary>
    ''' Verifi_ins is the only nullable field; it starts with no value after the empty constructor.
    ''' </summary>
    Private _Verifi_ins As Nullable(Of Byte)
    Private _Controlar_ins As Boolean

#End Region


#Region " Constructors "

    ''' <summary>
    ''' Leaves Verifi_ins with no value, the strings at Nothing and Controlar_ins at False.
    ''' </summary>
    Public Sub New()
        ' Empty constructor
    End Sub


    Public Sub New( _
	  ByVal CodInsumo_ins As String, _
	  ByVal Crite_ins As String, _
	  ByVal Especi_ins As String, _
	  ByVal Iden_ins As String, _
	  ByVal Orienta_ins As String, _
	  ByVal Obs_ins As String, _
	  ByVal Verifi_ins As Byte, _
	  ByVal Controlar_ins As Boolean)

        ' Assigning through the Overridable properties means a subclass's setter override runs
        ' here, before the subclass's constructor body.
        Me.CodInsumo_ins = CodInsumo_ins
        Me.Crite_ins = Crite_ins
        Me.Especi_ins = Especi_ins
        Me.Iden_ins = Iden_ins
        Me.Orienta_ins = Orienta_ins
        Me.Obs_ins = Obs_ins
        ' Verifi_ins arrives as a plain Byte, so it is stored even when it is 0. The getter then
        ' returns 0 in that case too, so a stored 0 and no value read back the same.
        Me.Verifi_ins = Verifi_ins
        Me.Controlar_ins = Controlar_ins

    End Sub


#End Region


#Region " PublicProperties "

	Public Overridable Property CodInsumo_ins() As String
		Get
			Return _CodInsumo_ins
     	End Get
    Set(ByVal value As String)
        _CodInsumo_ins = value
      End Set
    End Property


	Public Overridable Property Crite_ins() As String
		Get
			Return _Crite_ins
     	End Get
    Set(ByVal value As String)
        _Crite_ins = value
      End Set
    End Property


	Public Overridable Property Especi_ins() As String
		Get
			Return _Especi_ins
     	End Get
    Set(ByVal value As String)
        _Especi_ins = value
      End Set
    End Property


	Public Overridable Property Iden_ins() As String
		Get
			Return _Iden_ins
     	End Get
    Set(ByVal value As String)
        _Iden_ins = value
      End Set
    End Property


	Public Overridable Property Orienta_ins() As String
		Get
			Return _Orienta_ins
     	End Get
    Set(ByVal value As String)
        _Orienta_ins = value
      End Set
    End Property


	Public Overridable Property Obs_ins() As String
		Get
			Return _Obs_ins
     	End Get
    Set(ByVal value As String)
        _Obs_ins = value
      End Set
    End Property


	''' <summary>
	''' The getter narrows the nullable field to Byte. It returns 0 if no value has been set, as
	''' after the empty constructor.
	''' </summary>
	Public Overridable Property Verifi_ins() As Byte
		Get
			Return _Verifi_ins.GetValueOrDefault()
     	End Get
    Set(ByVal value As Byte)
        ' The setter always stores a value, so once set, the field cannot go back to no value
        ' through this property.
        _Verifi_ins = value
      End Set
    End Property


	Public Overridable Property Controlar_ins() As Boolean
		Get
			Return _Controlar_ins
     	End Get
    Set(ByVal value As Boolean)
        _Controlar_ins = value
      End Set
    End Property


#End Region

#Region " Column name collection "

    ''' <summary>
    ''' This is not Overrides, so calls through an Info-typed reference are not dispatched here.
    ''' </summary>
    Overloads Function ColumnNames() As _insumossgq.insumossgqColumnNames

        ' This Static local persists per instance, so the column-name object is created on the
        ' first call and the same object is returned afterwards.
        Static _ColumnNames As _insumossgq.insumossgqColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _insumossgq.insumossgqColumnNames
        End If
        ' The cast is to the variable's own type and converts nothing.
        Return CType(_ColumnNames, _insumossgq.insumossgqColumnNames)

    End Function

#End Region

End Class
