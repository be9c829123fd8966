' Gives the column names in two forms, as constants in ColumnNames for code and as an instance
' class for COM callers, along with the entity's column properties. The typed properties read and
' write the current row by passing GetField the column's Field slot from the fields holder and the
' column name. The s_ properties expose the same columns as text, where an empty string stands for
' a null column in both directions.
Option Explicit On
Option Strict On

Imports System
Imports System.Data
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _HistoricoPrecoInsGeral
  Inherits SqlClientEntity

  ''' <summary>
  ''' COM-visible counterpart of ColumnNames; each property returns the same text as the matching
  ''' constant.
  ''' </summary>
  <ComClass()> _
  Public Class HistoricoPrecoInsGeralColumnNames

    Public Sub New()
    End Sub

    Public ReadOnly Property Num_hpig() As String
      Get
        Return "Num_hpig"
      End Get
    End Property

    Public ReadOnly Property PrecoAnt_hpig() As String
      Get
        Return "PrecoAnt_hpig"
      End Get
    End Property

    Public ReadOnly Property PrecoPos_hpig() As String
      Get
        Return "PrecoPos_hpig"
      End Get
    End Property

    Public ReadOnly Property DataAlt_hpig() As String
      Get
        Return "DataAlt_hpig"
      End Get
    End Property

    Public ReadOnly Property Origem_hpig() As String
      Get
        Return "Origem_hpig"
      End Get
    End Property

    Public ReadOnly Property DescrOrigem_hpig() As String
      Get
        Return "DescrOrigem_hpig"
      End Get
    End Property

    Public ReadOnly Property UsrAlt_hpig() As String
      Get
        Return "UsrAlt_hpig"
      End Get
    End Property

    Public ReadOnly Property CodIns_hpig() As String
      Get
        Return "CodIns_hpig"
      End Get
    End Property

  End Class

  ''' <summary>
  ''' These constants supply the column names given to WhereParameter, AggregateParameter and
  ''' JoinCondition and to GetField in the properties below.
  ''' </summary>
  <ComVisible(False)> _
  Public Class ColumnNames
    Public Const Num_hpig As String = "Num_hpig"
    Public Const PrecoAnt_hpig As String = "PrecoAnt_hpig"
    Public Const PrecoPos_hpig As String = "PrecoPos_hpig"
    Public Const DataAlt_hpig As String = "DataAlt_hpig"
    Public Const Origem_hpig As String = "Origem_hpig"
    Public Const DescrOrigem_hpig As String = "DescrOrigem_hpig"
    Public Const UsrAlt_hpig As String = "UsrAlt_hpig"
    Public Const CodIns_hpig As String = "CodIns_hpig"
  End Class

  ''' <summary>
  ''' Creates the COM name object on the first call and returns that same instance afterwards.
  ''' </summary>
  Public Shadows Function ColumnNamesCOM() As HistoricoPrecoInsGeralColumnNames
      If (vo Is Nothing) Then
        vo = New HistoricoPrecoInsGeralColumnNames()
      End If

      Return vo
  End Function
    Private vo As HistoricoPrecoInsGeralColumnNames
#Region "Properties"

    ''' <summary>
    ''' Each typed property finds the current row's field by passing its Field slot and column name
    ''' to GetField, then converts the value with the matching Get or Set helper.
    ''' </summary>
    Public Overridable Property Num_hpig As Integer
      Get
        Return Me.GetInteger(Me.GetField(fields.Num_hpig, ColumnNames.Num_hpig))
      End Get
      Set(value As Integer)
        Me.SetInteger(Me.GetField(fields.Num_hpig, ColumnNames.Num_hpig), value)
      End Set
    End Property

    Public Overridable Property PrecoAnt_hpig As Double
      Get
        Return Me.GetDouble(Me.GetField(fields.PrecoAnt_hpig, ColumnNames.PrecoAnt_hpig))
      End Get
      Set(value As Double)
        Me.SetDouble(Me.GetField(fields.PrecoAnt_hpig, ColumnNames.PrecoAnt_hpig), value)
      End Set
    End Property

    Public Overridable Property PrecoPos_hpig As Double
      Get
        Return Me.GetDouble(Me.GetField(fields.PrecoPos_hpig, ColumnNames.PrecoPos_hpig))
      End Get
      Set(value As Double)
        Me.SetDouble(Me.GetField(fields.PrecoPos_hpig, ColumnNames.PrecoPos_hpig), value)
      End Set
    End Property

    ''' <summary>
    ''' ValidaDadosNotNull treats this date as missing when the info's value equals the midnight
    ''' value produced by CDate.
    ''' </summary>
    Public Overridable Property DataAlt_hpig As DateTime
      Get
        Return Me.GetDateTime(Me.GetField(fields.DataAlt_hpig, ColumnNames.DataAlt_hpig))
      End Get
      Set(value As DateTime)
        Me.SetDateTime(Me.GetField(fields.DataAlt_hpig, ColumnNames.DataAlt_hpig), value)
      End Set
    End Property

    ''' <summary>
    ''' A Byte property backed by a TinyInt parameter, so Origem_hpig holds values from 0 to 255.
    ''' </summary>
    Public Overridable Property Origem_hpig As Byte
      Get
        Return Me.GetByte(Me.GetField(fields.Origem_hpig, ColumnNames.Origem_hpig))
      End Get
      Set(value As Byte)
        Me.SetByte(Me.GetField(fields.Origem_hpig, ColumnNames.Origem_hpig), value)
      End Set
    End Property

    Public Overridable Property DescrOrigem_hpig As String
      Get
        Return Me.GetString(Me.GetField(fields.DescrOrigem_hpig, ColumnNames.DescrOrigem_hpig))
      End Get
      Set(value As String)
        Me.SetString(Me.GetField(fields.DescrOrigem_hpig, ColumnNames.DescrOrigem_hpig), value)
      End Set
    End Property

    Public Overridable Property UsrAlt_hpig As String
      Get
        Return Me.GetString(Me.GetField(fields.UsrAlt_hpig, ColumnNames.UsrAlt_hpig))
      End Get
      Set(value As String)
        Me.SetString(Me.GetField(fields.UsrAlt_hpig, ColumnNames.UsrAlt_hpig), value)
      End Set
    End Property

    Public Overridable Property CodIns_hpig As String
      Get
        Return Me.GetString(Me.GetField(fields.CodIns_hpig, ColumnNames.CodIns_hpig))
      End Get
      Set(value As String)
        Me.SetString(Me.GetField(fields.CodIns_hpig, ColumnNames.CodIns_hpig), value)
      End Set
    End Property


    'Propriedades como texto (vazio quando a coluna é nula)
    Public Overridable Property s_Num_hpig As String
        Get
          ' A null column reads as String.Empty rather than going through the typed getter.
          If Me.IsColumnNull(ColumnNames.Num_hpig) Then
            Return String.Empty
          Else
            Return Me.GetIntegerAsString(Me.GetField(fields.Num_hpig, ColumnNames.Num_hpig))
          End If
        End Get
        Set(value As String)
          ' An empty string stores a database null. Any other text is converted by
          ' SetIntegerAsString and assigned through Num_hpig, so it follows the typed setter's
          ' path.
          If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.Num_hpig)
          Else
            Me.Num_hpig = Me.SetIntegerAsString(value)
          End If
        End Set
    End Property

    Public Overridable Property s_PrecoAnt_hpig As String
        Get
          If Me.IsColumnNull(ColumnNames.PrecoAnt_hpig) Then
            Return String.Empty
          Else
            Return Me.GetDoubleAsString(Me.GetField(fields.PrecoAnt_hpig, ColumnNames.PrecoAnt_hpig))
          End If
        End Get
        Set(value As String)
          If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.PrecoAnt_hpig)
          Else
            Me.PrecoAnt_hpig = Me.SetDoubleAsString(value)
          End If
        End Set
    End Property

    Public Overridable Property s_PrecoPos_hpig As String
        Get
          If Me.IsColumnNull(ColumnNames.PrecoPos_hpig) Then
            Return String.Empty
          Else
            Return Me.GetDoubleAsString(Me.GetField(fields.PrecoPos_hpig, ColumnNames.PrecoPos_hpig))
          End If
        End Get
        Set(value As String)
          If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.PrecoPos_hpig)
          Else
            Me.PrecoPos_hpig = Me.SetDoubleAsString(value)
          End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_hpig As String
        Get
          If Me.IsColumnNull(ColumnNames.DataAlt_hpig) Then
            Return String.Empty
          Else
            Return Me.GetDateTimeAsString(Me.GetField(fields.DataAlt_hpig, ColumnNames.DataAlt_hpig))
          End If
        End Get
        Set(value As String)
          If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.DataAlt_hpig)
          Else
            Me.DataAlt_hpig = Me.SetDateTimeAsString(value)
          End If
        End Set
    End Property

    Public Overridable Property s_Origem_hpig As String
        Get
          If Me.IsColumnNull(ColumnNames.Origem_hpig) Then
            Return String.Empty
          Else
            Return Me.GetByteAsString(Me.GetField(fields.Origem_hpig, ColumnNames.Origem_hpig))
          End If
        End Get
        Set(value As String)
          If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.Origem_hpig)
          Else
            ' For example, "3" converts to byte 3 and is stored in Origem_hpig, while "" sets the
            ' column null.
            Me.Origem_hpig = Me.SetByteAsString(value)
          End If
        End Set
    End Property

    Public Overridable Property s_DescrOrigem_hpig As String
        Get
          If Me.IsColumnNull(ColumnNames.DescrOrigem_hpig) Then
            Return String.Empty
          Else
            Return Me.GetStringAsString(Me.GetField(fields.DescrOrigem_hpig, ColumnNames.DescrOrigem_hpig))
          End If
        End Get
        Set(value As String)
          ' For text columns an empty string is stored as null, so writing "" through this
          ' property never stores an empty value.
          If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.DescrOrigem_hpig)
          Else
            Me.DescrOrigem_hpig = Me.SetStringAsString(value)
          End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_hpig As String
        Get
          If Me.IsColumnNull(ColumnNames.UsrAlt_hpig) Then
            Return String.Empty
          Else
            Return Me.GetStringAsString(Me.GetField(fields.UsrAlt_hpig, ColumnNames.UsrAlt_hpig))
          End If
        End Get
        Set(value As String)
          ' Non-empty text passes through SetStringAsString before reaching the typed UsrAlt_hpig
          ' setter, whose parameter is sized 8.
          If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.UsrAlt_hpig)
          Else
            Me.UsrAlt_hpig = Me.SetStringAsString(value)
          End If
        End Set
    End Property

    Public Overridable Property s_CodIns_hpig As String
        Get
          If Me.IsColumnNull(ColumnNames.CodIns_hpig) Then
            Return String.Empty
          Else
            Return Me.GetStringAsString(Me.GetField(fields.CodIns_hpig, ColumnNames.CodIns_hpig))
          End If
        End Get
        Set(value As String)
          ' The same rule applies to CodIns_hpig, which ValidaDados requires: assigning "" here
          ' leaves the column null.
          If String.Empty = value Then
            Me.SetColumnNull(ColumnNames.CodIns_hpig)
          Else
            Me.CodIns_hpig = Me.SetStringAsString(value)
          End If
        End Set
    End Property


#End Region

End Class
