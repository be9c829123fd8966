' Maps rows of the table named by QuerySource, set to PassoWorkflowPend, onto an entity whose
' typed and string properties read and write the current row's columns. LoadAll and
' LoadByPrimaryKey fill the entity from SELECT text. Insert, update and delete commands append the
' shared Parameters factories in a fixed order and derive their SQL text from those parameter
' names. Info objects carry single rows in and out: AddNew, Insert and Alter validate them first,
' Delete removes by key and then, when rows are loaded, drops the matching loaded row, and
' GetInfoData copies the current row back. Where, Aggregate and Joins are lazily created helpers
' that hand column conditions to the entity's Query before a load runs.
Option Strict

Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.ComponentModel

''' <summary>
''' Declared MustInherit, so it is used only through a derived class. Every SQL statement built here
''' reads the table name from QuerySource, so the constructor's assignment has to run before any
''' load or command is built. Columns are reached through the inherited row cursor, so each property
''' reads or writes whichever row is current after Rewind, MoveNext, Item or FindByPrimaryKey.
''' </summary>
Public MustInherit Class _PassoWorkflowPend
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column, handed to GetField by every typed accessor together with
    ''' the column name. It is a per-instance field, so two entity objects never share slots.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' LoadAll, LoadByPrimaryKey, the insert and delete builders and the Where tear-offs all read
    ''' QuerySource. A derived constructor that changes it after this base call redirects all of
    ''' them.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "PassoWorkflowPend"
    End Sub

    ''' <summary>
    ''' Plain pass-through to the inherited AddNew. The AddNew overload taking an info object calls
    ''' MyBase.AddNew directly, so a derived override of this method is not reached from that path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of QuerySource without parameters. The name is inserted as it stands,
    ''' without the brackets that LoadByPrimaryKey puts around it.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads by the composite key and returns whatever LoadFromSql reports. The two values go into
    ''' the dictionary NumPasso_pwfp first and NumVtwf_pwfp second, the same order
    ''' GetPrimaryKeyFields lists and GetDeleteCommand appends.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumPasso_pwfp As Short, ByVal NumVtwf_pwfp As Integer) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim sqlWhere As String = ""

        parametros.Add(Parameters.NumPasso_pwfp, NumPasso_pwfp)
        parametros.Add(Parameters.NumVtwf_pwfp, NumVtwf_pwfp)

        ' CriaDeclaracaoParametros turns the two dictionary entries into leading SQL text, so the
        ' SELECT is appended after it. The same dictionary is passed to LoadFromSql with the text.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' sqlWhere is still empty here, so the string ends with the bare WHERE keyword. The key
        ' predicate is joined on only in the return below.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
        ' GetWherePrimaryKey supplies the key predicate. It has to follow the WHERE keyword
        ' already in sql, which is why the final call concatenates sql and sqlWhere in that order.
        sqlWhere = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql & sqlWhere, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Gives COM callers the column-name helper. The Static local lives per entity instance, so
    ''' each entity creates one helper on its first call and returns it afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As PassoWorkflowPendColumnNames
        Static objColumnNames As PassoWorkflowPendColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New PassoWorkflowPendColumnNames()
        End If
        Return objColumnNames
    End Function

#Region "Properties"
    ''' <summary>
    ''' Both directions resolve the column through GetField with the matching fields slot and the
    ''' column name, then convert with GetInteger or SetInteger. NumVtwf_pwfp is one half of the
    ''' primary key and pairs with the Int parameter in Parameters.
    ''' </summary>
    Public Overridable Property NumVtwf_pwfp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumVtwf_pwfp, "NumVtwf_pwfp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumVtwf_pwfp, "NumVtwf_pwfp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short matches the SmallInt parameter. This is the first name returned by GetPrimaryKeyFields
    ''' and the first parameter appended in GetDeleteCommand.
    ''' </summary>
    Public Overridable Property NumPasso_pwfp() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumPasso_pwfp, "NumPasso_pwfp"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumPasso_pwfp, "NumPasso_pwfp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValidaDadosNotNull requires this to be non-Nothing on the info object before AddNew, Insert
    ''' or Alter go on. Its parameter is VarChar of size 8.
    ''' </summary>
    Public Overridable Property UsrResp_pwfp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrResp_pwfp, "UsrResp_pwfp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrResp_pwfp, "UsrResp_pwfp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Checked for Nothing by ValidaDadosNotNull, like UsrResp_pwfp. Its parameter is VarChar of
    ''' size 500.
    ''' </summary>
    Public Overridable Property Obs_pwfp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obs_pwfp, "Obs_pwfp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obs_pwfp, "Obs_pwfp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches the TinyInt parameter, so values run from 0 to 255. AddNew(info) and
    ''' GetInfoData copy it without an IsColumnNull check.
    ''' </summary>
    Public Overridable Property ComEmail_pwfp() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.ComEmail_pwfp, "ComEmail_pwfp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.ComEmail_pwfp, "ComEmail_pwfp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int column that AddNew(info) and GetInfoData copy without an IsColumnNull check.
    ''' </summary>
    Public Overridable Property TempoTermino_pwfp() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.TempoTermino_pwfp, "TempoTermino_pwfp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.TempoTermino_pwfp, "TempoTermino_pwfp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte and TinyInt column, copied without a null check in both transfer methods, like
    ''' ComEmail_pwfp.
    ''' </summary>
    Public Overridable Property Decisao_pwfp() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Decisao_pwfp, "Decisao_pwfp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Decisao_pwfp, "Decisao_pwfp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' First of the five columns that AddNew(info) and GetInfoData treat as nullable. A null on the
    ''' source side is written with SetColumnNull or left unset, instead of going through this
    ''' property.
    ''' </summary>
    Public Overridable Property QuemRPen_pwfp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.QuemRPen_pwfp, "QuemRPen_pwfp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.QuemRPen_pwfp, "QuemRPen_pwfp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime column, also null-checked in both transfer methods. Its text form goes through
    ''' GetDateTimeAsString and SetDateTimeAsString, so the base class decides the text format.
    ''' </summary>
    Public Overridable Property QdoLPen_pwfp() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.QdoLPen_pwfp, "QdoLPen_pwfp"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.QdoLPen_pwfp, "QdoLPen_pwfp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short and SmallInt column, treated as nullable by AddNew(info) and GetInfoData.
    ''' </summary>
    Public Overridable Property NumPen_pwfp() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumPen_pwfp, "NumPen_pwfp"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.NumPen_pwfp, "NumPen_pwfp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte and TinyInt column, copied directly by both transfer methods.
    ''' </summary>
    Public Overridable Property VisivelUAUweb_pwfp() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.VisivelUAUweb_pwfp, "VisivelUAUweb_pwfp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.VisivelUAUweb_pwfp, "VisivelUAUweb_pwfp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable column whose parameter is VarChar of size 500, the same as Obs_pwfp. It is copied
    ''' only when not null.
    ''' </summary>
    Public Overridable Property ObsCliente_pwfp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ObsCliente_pwfp, "ObsCliente_pwfp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ObsCliente_pwfp, "ObsCliente_pwfp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable column with a VarChar parameter of size 25. AddNew(info) writes null through
    ''' SetColumnNull when the info object reports it null.
    ''' </summary>
    Public Overridable Property Identificador_pwfp() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Identificador_pwfp, "Identificador_pwfp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Identificador_pwfp, "Identificador_pwfp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Last column in CreateParameters order, so its name and placeholder close the INSERT lists.
    ''' It is copied directly in both transfer methods.
    ''' </summary>
    Public Overridable Property MultiplaResposta_pwfp() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.MultiplaResposta_pwfp, "MultiplaResposta_pwfp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.MultiplaResposta_pwfp, "MultiplaResposta_pwfp"), Value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' Text view of the column: a null column reads as String.Empty, and assigning String.Empty
    ''' writes null. Setting s_NumVtwf_pwfp to an empty string and reading it back gives an empty
    ''' string, not 0.
    ''' </summary>
    Public Overridable Property s_NumVtwf_pwfp() As String
        Get
            If MyBase.IsColumnNull("NumVtwf_pwfp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVtwf_pwfp, "NumVtwf_pwfp"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Under VB string comparison, Nothing equals String.Empty, so assigning Nothing also
            ' nulls the column. Whitespace does not match and goes to the parser.
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumVtwf_pwfp")
            Else
                ' Stores through the typed NumVtwf_pwfp property rather than SetInteger, so a
                ' derived override of that property also sees text assignments.
                Me.NumVtwf_pwfp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null rule. The parsed result is assigned to a Short property, so it has to
    ''' lie within -32768 to 32767.
    ''' </summary>
    Public Overridable Property s_NumPasso_pwfp() As String
        Get
            If MyBase.IsColumnNull("NumPasso_pwfp") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumPasso_pwfp, "NumPasso_pwfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumPasso_pwfp")
            Else
                Me.NumPasso_pwfp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning String.Empty here nulls UsrResp_pwfp instead of storing empty text. Storing empty
    ''' text takes the typed UsrResp_pwfp property.
    ''' </summary>
    Public Overridable Property s_UsrResp_pwfp() As String
        Get
            If MyBase.IsColumnNull("UsrResp_pwfp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrResp_pwfp, "UsrResp_pwfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrResp_pwfp")
            Else
                Me.UsrResp_pwfp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' As with s_UsrResp_pwfp, an empty assignment nulls Obs_pwfp rather than storing an empty
    ''' string.
    ''' </summary>
    Public Overridable Property s_Obs_pwfp() As String
        Get
            If MyBase.IsColumnNull("Obs_pwfp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_pwfp, "Obs_pwfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obs_pwfp")
            Else
                Me.Obs_pwfp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text is parsed by SetByteAsString and stored through the Byte property, so the stored value
    ''' lies within 0 to 255.
    ''' </summary>
    Public Overridable Property s_ComEmail_pwfp() As String
        Get
            If MyBase.IsColumnNull("ComEmail_pwfp") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.ComEmail_pwfp, "ComEmail_pwfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ComEmail_pwfp")
            Else
                Me.ComEmail_pwfp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Int text form with the same null mapping as s_NumVtwf_pwfp.
    ''' </summary>
    Public Overridable Property s_TempoTermino_pwfp() As String
        Get
            If MyBase.IsColumnNull("TempoTermino_pwfp") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.TempoTermino_pwfp, "TempoTermino_pwfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TempoTermino_pwfp")
            Else
                Me.TempoTermino_pwfp = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte text form. An empty string nulls Decisao_pwfp, even though AddNew(info) and GetInfoData
    ''' copy this column without a null check.
    ''' </summary>
    Public Overridable Property s_Decisao_pwfp() As String
        Get
            If MyBase.IsColumnNull("Decisao_pwfp") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Decisao_pwfp, "Decisao_pwfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Decisao_pwfp")
            Else
                Me.Decisao_pwfp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reading a null gives String.Empty here, while GetInfoData leaves the info field unset for
    ''' the same null.
    ''' </summary>
    Public Overridable Property s_QuemRPen_pwfp() As String
        Get
            If MyBase.IsColumnNull("QuemRPen_pwfp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.QuemRPen_pwfp, "QuemRPen_pwfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("QuemRPen_pwfp")
            Else
                Me.QuemRPen_pwfp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string nulls the column. Any other text is converted by SetDateTimeAsString before
    ''' the typed setter stores it.
    ''' </summary>
    Public Overridable Property s_QdoLPen_pwfp() As String
        Get
            If MyBase.IsColumnNull("QdoLPen_pwfp") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.QdoLPen_pwfp, "QdoLPen_pwfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("QdoLPen_pwfp")
            Else
                Me.QdoLPen_pwfp = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' SmallInt text form. Empty text maps to null, which AddNew(info) and GetInfoData also handle
    ''' for this column.
    ''' </summary>
    Public Overridable Property s_NumPen_pwfp() As String
        Get
            If MyBase.IsColumnNull("NumPen_pwfp") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumPen_pwfp, "NumPen_pwfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumPen_pwfp")
            Else
                Me.NumPen_pwfp = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte text form with the usual empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_VisivelUAUweb_pwfp() As String
        Get
            If MyBase.IsColumnNull("VisivelUAUweb_pwfp") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.VisivelUAUweb_pwfp, "VisivelUAUweb_pwfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("VisivelUAUweb_pwfp")
            Else
                Me.VisivelUAUweb_pwfp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning an empty string nulls ObsCliente_pwfp, one of the nullable columns in the transfer
    ''' methods.
    ''' </summary>
    Public Overridable Property s_ObsCliente_pwfp() As String
        Get
            If MyBase.IsColumnNull("ObsCliente_pwfp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObsCliente_pwfp, "ObsCliente_pwfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ObsCliente_pwfp")
            Else
                Me.ObsCliente_pwfp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empty assignment nulls Identificador_pwfp. Other text is stored through the typed property.
    ''' </summary>
    Public Overridable Property s_Identificador_pwfp() As String
        Get
            If MyBase.IsColumnNull("Identificador_pwfp") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Identificador_pwfp, "Identificador_pwfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Identificador_pwfp")
            Else
                Me.Identificador_pwfp = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte text form for the last column, with the same null mapping.
    ''' </summary>
    Public Overridable Property s_MultiplaResposta_pwfp() As String
        Get
            If MyBase.IsColumnNull("MultiplaResposta_pwfp") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.MultiplaResposta_pwfp, "MultiplaResposta_pwfp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("MultiplaResposta_pwfp")
            Else
                Me.MultiplaResposta_pwfp = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions on this table's columns for the entity's Query. Each column has
    ''' two entry points: the WhereClause property caches one WhereParameter, while the TearOff
    ''' property creates and hands over a fresh one on every read.
    ''' </summary>
    <ComVisible(false)>
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the owning entity so each parameter can be handed to its Query together with the
        ''' entity's QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and reused for the life of this WhereClause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each property builds a new WhereParameter with Operand.Equal and passes it to
        ''' Query.AddWhereParemeter at once. Reading the same property twice therefore yields two
        ''' separate conditions on one column.
        ''' </summary>
        <ComVisible(false)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Reading this property creates and hands over a condition, so even a read made only
            ''' to inspect it adds one.
            ''' </summary>
            Public ReadOnly Property NumVtwf_pwfp() As WhereParameter
                Get
                    ' The condition is built from the ColumnNames constant and a new ADO parameter
                    ' from the Parameters factory, with Operand.Equal.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVtwf_pwfp, Parameters.NumVtwf_pwfp, WhereParameter.Operand.Equal)
                    ' The parameter is handed over before it is returned, so it is part of the
                    ' query even if the caller discards the returned object.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPasso_pwfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPasso_pwfp, Parameters.NumPasso_pwfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrResp_pwfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrResp_pwfp, Parameters.UsrResp_pwfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_pwfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_pwfp, Parameters.Obs_pwfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ComEmail_pwfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ComEmail_pwfp, Parameters.ComEmail_pwfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TempoTermino_pwfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TempoTermino_pwfp, Parameters.TempoTermino_pwfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Decisao_pwfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Decisao_pwfp, Parameters.Decisao_pwfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QuemRPen_pwfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QuemRPen_pwfp, Parameters.QuemRPen_pwfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QdoLPen_pwfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QdoLPen_pwfp, Parameters.QdoLPen_pwfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPen_pwfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPen_pwfp, Parameters.NumPen_pwfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VisivelUAUweb_pwfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.VisivelUAUweb_pwfp, Parameters.VisivelUAUweb_pwfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsCliente_pwfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObsCliente_pwfp, Parameters.ObsCliente_pwfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Identificador_pwfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Identificador_pwfp, Parameters.Identificador_pwfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MultiplaResposta_pwfp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MultiplaResposta_pwfp, Parameters.MultiplaResposta_pwfp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Cached entry point. The first read goes through TearOff and adds one condition. Later
        ''' reads return that same object without adding another, until WhereClauseReset clears the
        ''' slot.
        ''' </summary>
        Public ReadOnly Property NumVtwf_pwfp() As WhereParameter 
            Get
                If _NumVtwf_pwfp_W Is Nothing Then
                    _NumVtwf_pwfp_W = TearOff.NumVtwf_pwfp
                End If
                Return _NumVtwf_pwfp_W
            End Get
        End Property

        Public ReadOnly Property NumPasso_pwfp() As WhereParameter 
            Get
                If _NumPasso_pwfp_W Is Nothing Then
                    _NumPasso_pwfp_W = TearOff.NumPasso_pwfp
                End If
                Return _NumPasso_pwfp_W
            End Get
        End Property

        Public ReadOnly Property UsrResp_pwfp() As WhereParameter 
            Get
                If _UsrResp_pwfp_W Is Nothing Then
                    _UsrResp_pwfp_W = TearOff.UsrResp_pwfp
                End If
                Return _UsrResp_pwfp_W
            End Get
        End Property

        Public ReadOnly Property Obs_pwfp() As WhereParameter 
            Get
                If _Obs_pwfp_W Is Nothing Then
                    _Obs_pwfp_W = TearOff.Obs_pwfp
                End If
                Return _Obs_pwfp_W
            End Get
        End Property

        Public ReadOnly Property ComEmail_pwfp() As WhereParameter 
            Get
                If _ComEmail_pwfp_W Is Nothing Then
                    _ComEmail_pwfp_W = TearOff.ComEmail_pwfp
                End If
                Return _ComEmail_pwfp_W
            End Get
        End Property

        Public ReadOnly Property TempoTermino_pwfp() As WhereParameter 
            Get
                If _TempoTermino_pwfp_W Is Nothing Then
                    _TempoTermino_pwfp_W = TearOff.TempoTermino_pwfp
                End If
                Return _TempoTermino_pwfp_W
            End Get
        End Property

        Public ReadOnly Property Decisao_pwfp() As WhereParameter 
            Get
                If _Decisao_pwfp_W Is Nothing Then
                    _Decisao_pwfp_W = TearOff.Decisao_pwfp
                End If
                Return _Decisao_pwfp_W
            End Get
        End Property

        Public ReadOnly Property QuemRPen_pwfp() As WhereParameter 
            Get
                If _QuemRPen_pwfp_W Is Nothing Then
                    _QuemRPen_pwfp_W = TearOff.QuemRPen_pwfp
                End If
                Return _QuemRPen_pwfp_W
            End Get
        End Property

        Public ReadOnly Property QdoLPen_pwfp() As WhereParameter 
            Get
                If _QdoLPen_pwfp_W Is Nothing Then
                    _QdoLPen_pwfp_W = TearOff.QdoLPen_pwfp
                End If
                Return _QdoLPen_pwfp_W
            End Get
        End Property

        Public ReadOnly Property NumPen_pwfp() As WhereParameter 
            Get
                If _NumPen_pwfp_W Is Nothing Then
                    _NumPen_pwfp_W = TearOff.NumPen_pwfp
                End If
                Return _NumPen_pwfp_W
            End Get
        End Property

        Public ReadOnly Property VisivelUAUweb_pwfp() As WhereParameter 
            Get
                If _VisivelUAUweb_pwfp_W Is Nothing Then
                    _VisivelUAUweb_pwfp_W = TearOff.VisivelUAUweb_pwfp
                End If
                Return _VisivelUAUweb_pwfp_W
            End Get
        End Property

        Public ReadOnly Property ObsCliente_pwfp() As WhereParameter 
            Get
                If _ObsCliente_pwfp_W Is Nothing Then
                    _ObsCliente_pwfp_W = TearOff.ObsCliente_pwfp
                End If
                Return _ObsCliente_pwfp_W
            End Get
        End Property

        Public ReadOnly Property Identificador_pwfp() As WhereParameter 
            Get
                If _Identificador_pwfp_W Is Nothing Then
                    _Identificador_pwfp_W = TearOff.Identificador_pwfp
                End If
                Return _Identificador_pwfp_W
            End Get
        End Property

        Public ReadOnly Property MultiplaResposta_pwfp() As WhereParameter 
            Get
                If _MultiplaResposta_pwfp_W Is Nothing Then
                    _MultiplaResposta_pwfp_W = TearOff.MultiplaResposta_pwfp
                End If
                Return _MultiplaResposta_pwfp_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slots for the column properties. Nothing means the column has not been requested
        ''' since creation or since the last WhereClauseReset.
        ''' </summary>
        Private _NumVtwf_pwfp_W As WhereParameter = Nothing
        Private _NumPasso_pwfp_W As WhereParameter = Nothing
        Private _UsrResp_pwfp_W As WhereParameter = Nothing
        Private _Obs_pwfp_W As WhereParameter = Nothing
        Private _ComEmail_pwfp_W As WhereParameter = Nothing
        Private _TempoTermino_pwfp_W As WhereParameter = Nothing
        Private _Decisao_pwfp_W As WhereParameter = Nothing
        Private _QuemRPen_pwfp_W As WhereParameter = Nothing
        Private _QdoLPen_pwfp_W As WhereParameter = Nothing
        Private _NumPen_pwfp_W As WhereParameter = Nothing
        Private _VisivelUAUweb_pwfp_W As WhereParameter = Nothing
        Private _ObsCliente_pwfp_W As WhereParameter = Nothing
        Private _Identificador_pwfp_W As WhereParameter = Nothing
        Private _MultiplaResposta_pwfp_W As WhereParameter = Nothing


        ''' <summary>
        ''' Clears all fourteen cached slots, then calls FlushWhereParameters on the query. Doing
        ''' both keeps the next column read from returning a parameter created before the reset.
        ''' </summary>
        Public Sub WhereClauseReset()

        _NumVtwf_pwfp_W = Nothing
            _NumPasso_pwfp_W = Nothing
            _UsrResp_pwfp_W = Nothing
            _Obs_pwfp_W = Nothing
            _ComEmail_pwfp_W = Nothing
            _TempoTermino_pwfp_W = Nothing
            _Decisao_pwfp_W = Nothing
            _QuemRPen_pwfp_W = Nothing
            _QdoLPen_pwfp_W = Nothing
            _NumPen_pwfp_W = Nothing
            _VisivelUAUweb_pwfp_W = Nothing
            _ObsCliente_pwfp_W = Nothing
            _Identificador_pwfp_W = Nothing
            _MultiplaResposta_pwfp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Creates one WhereClause per entity on first read. It keeps its caches until WhereClauseReset
    ''' is called on it.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Counterpart of WhereClause for aggregates. Column properties cache one AggregateParameter
    ''' each, while TearOff creates a new one and passes it to Query.AddAggregateParameter on every
    ''' read.
    ''' </summary>
    <ComVisible(false)>
    Public Class AggregateClause

        ''' <summary>
        ''' Keeps the owning entity so its Query receives the aggregate parameters.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per AggregateClause on first read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' Every property read here adds a new aggregate parameter, so repeated reads add repeated
        ''' aggregates on the same column.
        ''' </summary>
        <ComVisible(false)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumVtwf_pwfp() As AggregateParameter
                Get
                    ' Unlike the where tear-off, no operand and no table name are passed. The
                    ' parameter holds the column name and a fresh ADO parameter from the factory.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVtwf_pwfp, Parameters.NumVtwf_pwfp)
                    ' AddAggregateParameter receives only the parameter, without QuerySource.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPasso_pwfp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPasso_pwfp, Parameters.NumPasso_pwfp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrResp_pwfp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrResp_pwfp, Parameters.UsrResp_pwfp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_pwfp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_pwfp, Parameters.Obs_pwfp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ComEmail_pwfp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ComEmail_pwfp, Parameters.ComEmail_pwfp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TempoTermino_pwfp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TempoTermino_pwfp, Parameters.TempoTermino_pwfp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Decisao_pwfp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Decisao_pwfp, Parameters.Decisao_pwfp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QuemRPen_pwfp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QuemRPen_pwfp, Parameters.QuemRPen_pwfp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QdoLPen_pwfp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QdoLPen_pwfp, Parameters.QdoLPen_pwfp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumPen_pwfp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPen_pwfp, Parameters.NumPen_pwfp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VisivelUAUweb_pwfp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.VisivelUAUweb_pwfp, Parameters.VisivelUAUweb_pwfp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsCliente_pwfp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObsCliente_pwfp, Parameters.ObsCliente_pwfp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Identificador_pwfp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Identificador_pwfp, Parameters.Identificador_pwfp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MultiplaResposta_pwfp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MultiplaResposta_pwfp, Parameters.MultiplaResposta_pwfp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' The first read adds one aggregate through TearOff. Later reads reuse the cached object.
        ''' </summary>
        Public ReadOnly Property NumVtwf_pwfp() As AggregateParameter
            Get
                If _NumVtwf_pwfp_W Is Nothing Then
                    _NumVtwf_pwfp_W = TearOff.NumVtwf_pwfp
                End If
                Return _NumVtwf_pwfp_W
            End Get
        End Property

        Public ReadOnly Property NumPasso_pwfp() As AggregateParameter
            Get
                If _NumPasso_pwfp_W Is Nothing Then
                    _NumPasso_pwfp_W = TearOff.NumPasso_pwfp
                End If
                Return _NumPasso_pwfp_W
            End Get
        End Property

        Public ReadOnly Property UsrResp_pwfp() As AggregateParameter
            Get
                If _UsrResp_pwfp_W Is Nothing Then
                    _UsrResp_pwfp_W = TearOff.UsrResp_pwfp
                End If
                Return _UsrResp_pwfp_W
            End Get
        End Property

        Public ReadOnly Property Obs_pwfp() As AggregateParameter
            Get
                If _Obs_pwfp_W Is Nothing Then
                    _Obs_pwfp_W = TearOff.Obs_pwfp
                End If
                Return _Obs_pwfp_W
            End Get
        End Property

        Public ReadOnly Property ComEmail_pwfp() As AggregateParameter
            Get
                If _ComEmail_pwfp_W Is Nothing Then
                    _ComEmail_pwfp_W = TearOff.ComEmail_pwfp
                End If
                Return _ComEmail_pwfp_W
            End Get
        End Property

        Public ReadOnly Property TempoTermino_pwfp() As AggregateParameter
            Get
                If _TempoTermino_pwfp_W Is Nothing Then
                    _TempoTermino_pwfp_W = TearOff.TempoTermino_pwfp
                End If
                Return _TempoTermino_pwfp_W
            End Get
        End Property

        Public ReadOnly Property Decisao_pwfp() As AggregateParameter
            Get
                If _Decisao_pwfp_W Is Nothing Then
                    _Decisao_pwfp_W = TearOff.Decisao_pwfp
                End If
                Return _Decisao_pwfp_W
            End Get
        End Property

        Public ReadOnly Property QuemRPen_pwfp() As AggregateParameter
            Get
                If _QuemRPen_pwfp_W Is Nothing Then
                    _QuemRPen_pwfp_W = TearOff.QuemRPen_pwfp
                End If
                Return _QuemRPen_pwfp_W
            End Get
        End Property

        Public ReadOnly Property QdoLPen_pwfp() As AggregateParameter
            Get
                If _QdoLPen_pwfp_W Is Nothing Then
                    _QdoLPen_pwfp_W = TearOff.QdoLPen_pwfp
                End If
                Return _QdoLPen_pwfp_W
            End Get
        End Property

        Public ReadOnly Property NumPen_pwfp() As AggregateParameter
            Get
                If _NumPen_pwfp_W Is Nothing Then
                    _NumPen_pwfp_W = TearOff.NumPen_pwfp
                End If
                Return _NumPen_pwfp_W
            End Get
        End Property

        Public ReadOnly Property VisivelUAUweb_pwfp() As AggregateParameter
            Get
                If _VisivelUAUweb_pwfp_W Is Nothing Then
                    _VisivelUAUweb_pwfp_W = TearOff.VisivelUAUweb_pwfp
                End If
                Return _VisivelUAUweb_pwfp_W
            End Get
        End Property

        Public ReadOnly Property ObsCliente_pwfp() As AggregateParameter
            Get
                If _ObsCliente_pwfp_W Is Nothing Then
                    _ObsCliente_pwfp_W = TearOff.ObsCliente_pwfp
                End If
                Return _ObsCliente_pwfp_W
            End Get
        End Property

        Public ReadOnly Property Identificador_pwfp() As AggregateParameter
            Get
                If _Identificador_pwfp_W Is Nothing Then
                    _Identificador_pwfp_W = TearOff.Identificador_pwfp
                End If
                Return _Identificador_pwfp_W
            End Get
        End Property

        Public ReadOnly Property MultiplaResposta_pwfp() As AggregateParameter
            Get
                If _MultiplaResposta_pwfp_W Is Nothing Then
                    _MultiplaResposta_pwfp_W = TearOff.MultiplaResposta_pwfp
                End If
                Return _MultiplaResposta_pwfp_W
            End Get
        End Property

        ''' <summary>
        ''' Aggregate cache slots. Nothing means not requested since creation or since
        ''' AggregateClauseReset.
        ''' </summary>
        Private _NumVtwf_pwfp_W As AggregateParameter = Nothing
        Private _NumPasso_pwfp_W As AggregateParameter = Nothing
        Private _UsrResp_pwfp_W As AggregateParameter = Nothing
        Private _Obs_pwfp_W As AggregateParameter = Nothing
        Private _ComEmail_pwfp_W As AggregateParameter = Nothing
        Private _TempoTermino_pwfp_W As AggregateParameter = Nothing
        Private _Decisao_pwfp_W As AggregateParameter = Nothing
        Private _QuemRPen_pwfp_W As AggregateParameter = Nothing
        Private _QdoLPen_pwfp_W As AggregateParameter = Nothing
        Private _NumPen_pwfp_W As AggregateParameter = Nothing
        Private _VisivelUAUweb_pwfp_W As AggregateParameter = Nothing
        Private _ObsCliente_pwfp_W As AggregateParameter = Nothing
        Private _Identificador_pwfp_W As AggregateParameter = Nothing
        Private _MultiplaResposta_pwfp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Same reset order as WhereClauseReset: fourteen slots cleared, then
        ''' FlushAggregateParameters called on the query.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _NumVtwf_pwfp_W = Nothing
            _NumPasso_pwfp_W = Nothing
            _UsrResp_pwfp_W = Nothing
            _Obs_pwfp_W = Nothing
            _ComEmail_pwfp_W = Nothing
            _TempoTermino_pwfp_W = Nothing
            _Decisao_pwfp_W = Nothing
            _QuemRPen_pwfp_W = Nothing
            _QdoLPen_pwfp_W = Nothing
            _NumPen_pwfp_W = Nothing
            _VisivelUAUweb_pwfp_W = Nothing
            _ObsCliente_pwfp_W = Nothing
            _Identificador_pwfp_W = Nothing
            _MultiplaResposta_pwfp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created lazily, once per entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region	

    ''' <summary>
    ''' Builds the INSERT text from the parameter list itself, so column order and placeholder order
    ''' cannot drift apart. With the fourteen parameters from CreateParameters, the column list
    ''' starts [NumVtwf_pwfp],[NumPasso_pwfp] and the values list is fourteen question marks
    ''' separated by commas.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command()
        Dim sqlNames As StringBuilder = New StringBuilder
        Dim sqlValues As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' CreateParameters appends fourteen parameters, so neither builder is empty when its
        ' trailing comma is trimmed below.
        CreateParameters(cmd)

        Dim parm As Parameter
        ' A single pass over the parameters fills both lists, keeping the nth name paired with the
        ' nth placeholder.
        For Each parm In cmd.Parameters
            sqlNames.Append("[")
            ' Names carry an @ prefix, as in @NumVtwf_pwfp. Removing it gives the column name, so
            ' each factory name has to stay equal to its column name.
            sqlNames.Append(parm.Name.Replace("@", ""))
            sqlNames.Append("],")

            ' Positional placeholder. Values bind by position in the order the names were
            ' appended.
            sqlValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the final comma from each list before they are placed in
        ' the statement.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlNames.ToString(0, sqlNames.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same fourteen parameters as the insert. GetSQLUpdate turns that collection into the
    ''' UPDATE text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The same CreateParameters call as the insert keeps the column order identical for both
        ' commands.
        CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate( cmd.Parameters )
        
        Return cmd

    End Function

    ''' <summary>
    ''' Deletes by key only. Just the two key parameters are appended, and the WHERE predicate comes
    ''' from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim sqlDelete as StringBuilder = new StringBuilder
        Dim cmd As Command = New Command()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' NumPasso_pwfp goes first, matching the order of GetPrimaryKeyFields and
        ' LoadByPrimaryKey.
        cmd.Parameters.Append(Parameters.NumPasso_pwfp)
        cmd.Parameters.Append(Parameters.NumVtwf_pwfp)
        
        ' The declaration text derived from the command's parameters comes first. The DELETE
        ' statement is appended to it on the next line, so this assignment has to come before the
        ' append.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' Uses brackets around QuerySource, like LoadByPrimaryKey and the INSERT text.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Fixed column order shared by the insert and update builders. A new column needs its
    ''' parameter here, a property, a ColumnNames constant and a MyFields slot, or the generated
    ''' lists leave it out.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.NumVtwf_pwfp)
        
        cmd.Parameters.Append(Parameters.NumPasso_pwfp)
        
        cmd.Parameters.Append(Parameters.UsrResp_pwfp)
        
        cmd.Parameters.Append(Parameters.Obs_pwfp)
        
        cmd.Parameters.Append(Parameters.ComEmail_pwfp)
        
        cmd.Parameters.Append(Parameters.TempoTermino_pwfp)
        
        cmd.Parameters.Append(Parameters.Decisao_pwfp)
        
        cmd.Parameters.Append(Parameters.QuemRPen_pwfp)
        
        cmd.Parameters.Append(Parameters.QdoLPen_pwfp)
        
        cmd.Parameters.Append(Parameters.NumPen_pwfp)
        
        cmd.Parameters.Append(Parameters.VisivelUAUweb_pwfp)
        
        cmd.Parameters.Append(Parameters.ObsCliente_pwfp)
        
        cmd.Parameters.Append(Parameters.Identificador_pwfp)
        
        cmd.Parameters.Append(Parameters.MultiplaResposta_pwfp)
        
    End Sub

    ''' <summary>
    ''' Key columns are NumPasso_pwfp then NumVtwf_pwfp, the same order LoadByPrimaryKey adds its
    ''' values and GetDeleteCommand appends its parameters.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"NumPasso_pwfp", "NumVtwf_pwfp"}
    End Function

    ''' <summary>
    ''' Moves to a zero-based row position by rewinding and stepping forward. Each call makes up to
    ''' RowCount - 1 MoveNext calls, whatever row was current before.
    ''' </summary>
    Public Sub Item(Index As Integer)
        ' An Index at or past RowCount steps RowCount - 1 times from the first row instead of
        ' raising an error, which leaves the cursor on the last row. With RowCount 5 and Index
        ' 9, that is four MoveNext calls.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero and negative indexes both land on the first row. With RowCount 0 and Index 0
            ' the first branch runs instead, because 0 >= 0, and its loop from 0 to -2 makes no
            ' steps.
            Me.Rewind()
        Else
            Me.Rewind()
            ' Makes Index MoveNext calls from the first row. Index 3 with RowCount 5 steps three
            ' times and leaves the cursor on the fourth row.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' AddNew, Insert and Alter all validate info objects through this method. The catch rethrows
    ''' with Throw, which keeps the original exception and its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPassoWorkflowPendInfo As PassoWorkflowPendInfo)
        Try
            ValidaDadosNotNull(objPassoWorkflowPendInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(NumPasso_pwfp As Int16, NumVtwf_pwfp As Int32 )
    End Sub

    ''' <summary>
    ''' Only UsrResp_pwfp and Obs_pwfp are checked, and each missing one appends its name and a
    ''' comma. With both Nothing the second argument is UsrResp_pwfp,Obs_pwfp with the trailing
    ''' comma kept. An empty string is not Nothing and passes. A Nothing info object fails on the
    ''' first property read.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPassoWorkflowPendInfo As PassoWorkflowPendInfo)
        Dim ColunasNull As String = ""

        Try
            If (objPassoWorkflowPendInfo.UsrResp_pwfp Is Nothing) Then
                ColunasNull &= "UsrResp_pwfp,"
            End If
If (objPassoWorkflowPendInfo.Obs_pwfp Is Nothing) Then
                ColunasNull &= "Obs_pwfp,"
            End If

            ' Both missing names are reported in one ExceptionValoresInvalidos rather than
            ' stopping at the first.
            If Not (ColunasNull = "") Then Throw New ExceptionValoresInvalidos("", ColunasNull)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    'Este método é usado para inserir e permite preencher a chave primária
    Public Overloads Sub AddNew(ByVal objPassoWorkflowPendInfo As PassoWorkflowPendInfo)
        ' Puts the info object's values into the loaded set. If a loaded row has the same key,
        ' FindByPrimaryKey leaves the cursor on it and that row is overwritten in place; otherwise
        ' a new row is added. Validation runs first, so an info object that fails it changes
        ' nothing.
        Try
            'faz chamada de métodos que validam os parâmetros passados
            ValidaDados(objPassoWorkflowPendInfo)

            'O Trecho abaixo verifica se o registro já existe antes de inserir
            If MyBase.RowCount <> 0 Then
                ' The lookup runs only when rows are loaded. With none loaded there is nothing to
                ' match, so a row is added directly.
                MyBase.FindByPrimaryKey(objPassoWorkflowPendInfo)

                If Me.DefaultView.EOF Then ' The Current is outside the range, therefore the record cannot be found, but we know where we could add it.
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            'insere os dados no objeto
            Me.NumVtwf_pwfp = objPassoWorkflowPendInfo.NumVtwf_pwfp

            ' A coluna 'NumPasso_pwfp' é parte de uma chave primária e para ser inserida deve ser declarada.
            Me.NumPasso_pwfp = objPassoWorkflowPendInfo.NumPasso_pwfp

' Copied without a null check because ValidaDados has already rejected Nothing for this column and
' Obs_pwfp.
Me.UsrResp_pwfp = objPassoWorkflowPendInfo.UsrResp_pwfp

Me.Obs_pwfp = objPassoWorkflowPendInfo.Obs_pwfp

Me.ComEmail_pwfp = objPassoWorkflowPendInfo.ComEmail_pwfp

Me.TempoTermino_pwfp = objPassoWorkflowPendInfo.TempoTermino_pwfp

Me.Decisao_pwfp = objPassoWorkflowPendInfo.Decisao_pwfp
            ' For nullable columns the null state itself is copied. SetColumnNull takes the name
            ' from the info object's ColumnNames, so a null on the info side stays null in the row
            ' instead of going through the typed property.
            If objPassoWorkflowPendInfo.IsColumnNull(objPassoWorkflowPendInfo.ColumnNames().QuemRPen_pwfp) Then
                MyBase.SetColumnNull( objPassoWorkflowPendInfo.ColumnNames().QuemRPen_pwfp)
            Else
            Me.QuemRPen_pwfp = objPassoWorkflowPendInfo.QuemRPen_pwfp
            End If

            If objPassoWorkflowPendInfo.IsColumnNull(objPassoWorkflowPendInfo.ColumnNames().QdoLPen_pwfp) Then
                MyBase.SetColumnNull( objPassoWorkflowPendInfo.ColumnNames().QdoLPen_pwfp)
            Else
            Me.QdoLPen_pwfp = objPassoWorkflowPendInfo.QdoLPen_pwfp
            End If

            If objPassoWorkflowPendInfo.IsColumnNull(objPassoWorkflowPendInfo.ColumnNames().NumPen_pwfp) Then
                MyBase.SetColumnNull( objPassoWorkflowPendInfo.ColumnNames().NumPen_pwfp)
            Else
            Me.NumPen_pwfp = objPassoWorkflowPendInfo.NumPen_pwfp
            End If

' Copied directly, like the other columns without a null check.
Me.VisivelUAUweb_pwfp = objPassoWorkflowPendInfo.VisivelUAUweb_pwfp
            If objPassoWorkflowPendInfo.IsColumnNull(objPassoWorkflowPendInfo.ColumnNames().ObsCliente_pwfp) Then
                MyBase.SetColumnNull( objPassoWorkflowPendInfo.ColumnNames().ObsCliente_pwfp)
            Else
            Me.ObsCliente_pwfp = objPassoWorkflowPendInfo.ObsCliente_pwfp
            End If

            If objPassoWorkflowPendInfo.IsColumnNull(objPassoWorkflowPendInfo.ColumnNames().Identificador_pwfp) Then
                MyBase.SetColumnNull( objPassoWorkflowPendInfo.ColumnNames().Identificador_pwfp)
            Else
            Me.Identificador_pwfp = objPassoWorkflowPendInfo.Identificador_pwfp
            End If

Me.MultiplaResposta_pwfp = objPassoWorkflowPendInfo.MultiplaResposta_pwfp
        Catch ex As Exception
            ' Rethrows unchanged. Values assigned before the failure stay in the current row.
            Throw
        End Try

    End Sub

    'Este método é usado para inserir e NÃO permite preencher a chave primária
    Public Overloads Sub Insert(ByVal objPassoWorkflowPendInfo As PassoWorkflowPendInfo)
        ' Validates, then hands the whole info object to the inherited Insert. Unlike
        ' AddNew(info), it does no lookup among loaded rows.
        Try
            'faz chamada de métodos que validam os parâmetros passados
            ValidaDados(objPassoWorkflowPendInfo)

            ' Reached only after ValidaDados returns without throwing.
            MyBase.Insert(objPassoWorkflowPendInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert, then the inherited Alter with the whole info object.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objPassoWorkflowPendInfo As PassoWorkflowPendInfo)
        Try
            'faz chamada de métodos que validam os parâmetros passados
            ValidaDados(objPassoWorkflowPendInfo)

            MyBase.Alter(objPassoWorkflowPendInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding just the two key values and delegates to Delete(info), so both
    ''' overloads share the same removal and loaded-row cleanup.
    ''' </summary>
    Public Overloads Sub Delete(NumPasso_pwfp As Int16, NumVtwf_pwfp As Int32)
        Try
            'faz chamada de métodos que validam os parâmetros passados
            ValidaDELETE(NumPasso_pwfp, NumVtwf_pwfp )

            Dim objPassoWorkflowPendInfo As PassoWorkflowPendInfo = New PassoWorkflowPendInfo
                          
            objPassoWorkflowPendInfo.NumPasso_pwfp = NumPasso_pwfp

            objPassoWorkflowPendInfo.NumVtwf_pwfp = NumVtwf_pwfp

            ' The built object's other fields keep their defaults. Delete(info) itself reads only
            ' the two key values from it.
            Delete(objPassoWorkflowPendInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the inherited Delete, then keeps the loaded set in step. When rows are
    ''' loaded it saves cursor position and filter, finds the row with the same key, deletes and
    ''' accepts that row in the view, and restores the saved position and filter.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objPassoWorkflowPendInfo As PassoWorkflowPendInfo)
        Dim objPassoWorkflowPend As PassoWorkflowPend = New PassoWorkflowPend

        Try

            'faz chamada de métodos que validam os parâmetros passados
            ValidaDELETE(objPassoWorkflowPendInfo.NumPasso_pwfp, objPassoWorkflowPendInfo.NumVtwf_pwfp )

            'apaga o registro
            MyBase.Delete(objPassoWorkflowPendInfo)


            ' The cleanup is skipped when nothing is loaded, since there is then no row to find.
            If MyBase.RowCount <> 0 Then

                MyBase.ArmazenarPosicaoEFiltro()

                ' A separate object holding only the key is used for the lookup, so the search
                ' depends on the two key values alone.
                Dim objPassoWorkflowPendPrimaryKey As PassoWorkflowPendInfo = New PassoWorkflowPendInfo

                objPassoWorkflowPendPrimaryKey.NumPasso_pwfp = objPassoWorkflowPendInfo.NumPasso_pwfp

                objPassoWorkflowPendPrimaryKey.NumVtwf_pwfp = objPassoWorkflowPendInfo.NumVtwf_pwfp

                MyBase.FindByPrimaryKey(objPassoWorkflowPendPrimaryKey)

                ' EOF after the lookup means the key is not among the loaded rows, and they are
                ' left as they are.
                If Not Me.DefaultView.EOF Then
                    ' Mesmo fazendo o FindByPrimaryKey o DataView ainda mantém as linhas deletadas
                    ' Por isso é necessário apagar o registro correto, depois disso podemos utilizar o Me.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Both this call and the delete above use adAffectCurrent, so each acts only
                    ' on the found row.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not the key was found, pairing with ArmazenarPosicaoEFiltro
                ' above.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. When the view has no current row, BOF
    ''' or EOF is true and the object comes back with no values set from the row.
    ''' </summary>
    Public Function GetInfoData() As PassoWorkflowPendInfo

        ' A new info object is returned on each call, so edits to it reach the row only when
        ' passed back through AddNew, Insert or Alter.
        Dim objPassoWorkflowPendInfo As PassoWorkflowPendInfo = New PassoWorkflowPendInfo()

        ' "Or" here is the non-short-circuit form, so both flags are read. The block runs
        ' only when both of them are False.
        If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then

            ' Key columns are copied first, with no null check.
            objPassoWorkflowPendInfo.NumVtwf_pwfp = Me.NumVtwf_pwfp

            objPassoWorkflowPendInfo.NumPasso_pwfp = Me.NumPasso_pwfp

            objPassoWorkflowPendInfo.UsrResp_pwfp = Me.UsrResp_pwfp

            objPassoWorkflowPendInfo.Obs_pwfp = Me.Obs_pwfp

            objPassoWorkflowPendInfo.ComEmail_pwfp = Me.ComEmail_pwfp

            objPassoWorkflowPendInfo.TempoTermino_pwfp = Me.TempoTermino_pwfp

            objPassoWorkflowPendInfo.Decisao_pwfp = Me.Decisao_pwfp

            ' Nullable columns are copied only when not null, leaving the info object's own
            ' default for a null. AddNew(info) does the reverse by calling IsColumnNull on the
            ' info side.
            If Not MyBase.IsColumnNull(ColumnNames.QuemRPen_pwfp) Then
                objPassoWorkflowPendInfo.QuemRPen_pwfp = Me.QuemRPen_pwfp
            End If

            If Not MyBase.IsColumnNull(ColumnNames.QdoLPen_pwfp) Then
                objPassoWorkflowPendInfo.QdoLPen_pwfp = Me.QdoLPen_pwfp
            End If

            If Not MyBase.IsColumnNull(ColumnNames.NumPen_pwfp) Then
                objPassoWorkflowPendInfo.NumPen_pwfp = Me.NumPen_pwfp
            End If

            ' Copied without a null check, like the other columns of that kind.
            objPassoWorkflowPendInfo.VisivelUAUweb_pwfp = Me.VisivelUAUweb_pwfp

            If Not MyBase.IsColumnNull(ColumnNames.ObsCliente_pwfp) Then
                objPassoWorkflowPendInfo.ObsCliente_pwfp = Me.ObsCliente_pwfp
            End If

            If Not MyBase.IsColumnNull(ColumnNames.Identificador_pwfp) Then
                objPassoWorkflowPendInfo.Identificador_pwfp = Me.Identificador_pwfp
            End If

            objPassoWorkflowPendInfo.MultiplaResposta_pwfp = Me.MultiplaResposta_pwfp

        End If


        Return objPassoWorkflowPendInfo
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Creates the ADO parameters used by commands, where clauses, aggregates and joins. Each
    ''' property read calls CriaADODBAParameter again rather than returning a stored object.
    ''' </summary>
    <ComVisible(false)>
    public class Parameters 
    
        Public Shared ReadOnly Property NumVtwf_pwfp As Parameter
            Get
                ' The name carries the @ prefix that GetInsertCommand and AddJoinCondition strip
                ' to get the column name. Size 0 is used for the fixed-size types.
                Return UAUADODBUtil.CriaADODBAParameter("@NumVtwf_pwfp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumPasso_pwfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPasso_pwfp", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrResp_pwfp As Parameter
            Get
                ' VarChar of size 8, the same size as QuemRPen_pwfp.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrResp_pwfp", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_pwfp As Parameter
            Get
                ' Size 500, shared with ObsCliente_pwfp.
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_pwfp", System.Data.SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property ComEmail_pwfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ComEmail_pwfp", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TempoTermino_pwfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TempoTermino_pwfp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Decisao_pwfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Decisao_pwfp", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QuemRPen_pwfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QuemRPen_pwfp", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property QdoLPen_pwfp As Parameter
            Get
                ' DateTime is fixed-size, so size 0 is passed.
                Return UAUADODBUtil.CriaADODBAParameter("@QdoLPen_pwfp", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumPen_pwfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPen_pwfp", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property VisivelUAUweb_pwfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VisivelUAUweb_pwfp", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ObsCliente_pwfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObsCliente_pwfp", System.Data.SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property Identificador_pwfp As Parameter
            Get
                ' Size 25, the only VarChar of that size in this set.
                Return UAUADODBUtil.CriaADODBAParameter("@Identificador_pwfp", System.Data.SqlDbType.VarChar, 25)
            End Get
        End Property

        Public Shared ReadOnly Property MultiplaResposta_pwfp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MultiplaResposta_pwfp", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property


    End Class
    '''Deixar essa classe visível na interface '''
    '''para chamada VBScript'''
    <ComClass()> _
    Public Class PassoWorkflowPendColumnNames

        ''' <summary>
        ''' Each property returns the matching ColumnNames constant, so script callers reach the
        ''' same strings through a ComClass object.
        ''' </summary>
        Public ReadOnly Property NumVtwf_pwfp() As String
            Get
                Return ColumnNames.NumVtwf_pwfp
            End Get
        End Property

        Public ReadOnly Property NumPasso_pwfp() As String
            Get
                Return ColumnNames.NumPasso_pwfp
            End Get
        End Property

        Public ReadOnly Property UsrResp_pwfp() As String
            Get
                Return ColumnNames.UsrResp_pwfp
            End Get
        End Property

        Public ReadOnly Property Obs_pwfp() As String
            Get
                Return ColumnNames.Obs_pwfp
            End Get
        End Property

        Public ReadOnly Property ComEmail_pwfp() As String
            Get
                Return ColumnNames.ComEmail_pwfp
            End Get
        End Property

        Public ReadOnly Property TempoTermino_pwfp() As String
            Get
                Return ColumnNames.TempoTermino_pwfp
            End Get
        End Property

        Public ReadOnly Property Decisao_pwfp() As String
            Get
                Return ColumnNames.Decisao_pwfp
            End Get
        End Property

        Public ReadOnly Property QuemRPen_pwfp() As String
            Get
                Return ColumnNames.QuemRPen_pwfp
            End Get
        End Property

        Public ReadOnly Property QdoLPen_pwfp() As String
            Get
                Return ColumnNames.QdoLPen_pwfp
            End Get
        End Property

        Public ReadOnly Property NumPen_pwfp() As String
            Get
                Return ColumnNames.NumPen_pwfp
            End Get
        End Property

        Public ReadOnly Property VisivelUAUweb_pwfp() As String
            Get
                Return ColumnNames.VisivelUAUweb_pwfp
            End Get
        End Property

        Public ReadOnly Property ObsCliente_pwfp() As String
            Get
                Return ColumnNames.ObsCliente_pwfp
            End Get
        End Property

        Public ReadOnly Property Identificador_pwfp() As String
            Get
                Return ColumnNames.Identificador_pwfp
            End Get
        End Property

        Public ReadOnly Property MultiplaResposta_pwfp() As String
            Get
                Return ColumnNames.MultiplaResposta_pwfp
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The constants equal the names passed to GetField, IsColumnNull and SetColumnNull. The COM
    ''' wrapper above reads its values from here.
    ''' </summary>
    <ComVisible(false)> 
    Public Class ColumnNames
        
        Public Const NumVtwf_pwfp As String = "NumVtwf_pwfp"
        Public Const NumPasso_pwfp As String = "NumPasso_pwfp"
        Public Const UsrResp_pwfp As String = "UsrResp_pwfp"
        Public Const Obs_pwfp As String = "Obs_pwfp"
        Public Const ComEmail_pwfp As String = "ComEmail_pwfp"
        Public Const TempoTermino_pwfp As String = "TempoTermino_pwfp"
        Public Const Decisao_pwfp As String = "Decisao_pwfp"
        Public Const QuemRPen_pwfp As String = "QuemRPen_pwfp"
        Public Const QdoLPen_pwfp As String = "QdoLPen_pwfp"
        Public Const NumPen_pwfp As String = "NumPen_pwfp"
        Public Const VisivelUAUweb_pwfp As String = "VisivelUAUweb_pwfp"
        Public Const ObsCliente_pwfp As String = "ObsCliente_pwfp"
        Public Const Identificador_pwfp As String = "Identificador_pwfp"
        Public Const MultiplaResposta_pwfp As String = "MultiplaResposta_pwfp"

    End Class

    ''' <summary>
    ''' Private per-entity storage for one Field per column. Its properties are plain get and set
    ''' with no logic.
    ''' </summary>
    Private Class MyFields

        Private _NumVtwf_pwfp As Field
        Private _NumPasso_pwfp As Field
        Private _UsrResp_pwfp As Field
        Private _Obs_pwfp As Field
        Private _ComEmail_pwfp As Field
        Private _TempoTermino_pwfp As Field
        Private _Decisao_pwfp As Field
        Private _QuemRPen_pwfp As Field
        Private _QdoLPen_pwfp As Field
        Private _NumPen_pwfp As Field
        Private _VisivelUAUweb_pwfp As Field
        Private _ObsCliente_pwfp As Field
        Private _Identificador_pwfp As Field
        Private _MultiplaResposta_pwfp As Field

        Public Property NumVtwf_pwfp() As Field
            Get
                Return _NumVtwf_pwfp
            End Get
            Set(ByVal Value As Field)
                _NumVtwf_pwfp = Value
            End Set
        End Property

        Public Property NumPasso_pwfp() As Field
            Get
                Return _NumPasso_pwfp
            End Get
            Set(ByVal Value As Field)
                _NumPasso_pwfp = Value
            End Set
        End Property

        Public Property UsrResp_pwfp() As Field
            Get
                Return _UsrResp_pwfp
            End Get
            Set(ByVal Value As Field)
                _UsrResp_pwfp = Value
            End Set
        End Property

        Public Property Obs_pwfp() As Field
            Get
                Return _Obs_pwfp
            End Get
            Set(ByVal Value As Field)
                _Obs_pwfp = Value
            End Set
        End Property

        Public Property ComEmail_pwfp() As Field
            Get
                Return _ComEmail_pwfp
            End Get
            Set(ByVal Value As Field)
                _ComEmail_pwfp = Value
            End Set
        End Property

        Public Property TempoTermino_pwfp() As Field
            Get
                Return _TempoTermino_pwfp
            End Get
            Set(ByVal Value As Field)
                _TempoTermino_pwfp = Value
            End Set
        End Property

        Public Property Decisao_pwfp() As Field
            Get
                Return _Decisao_pwfp
            End Get
            Set(ByVal Value As Field)
                _Decisao_pwfp = Value
            End Set
        End Property

        Public Property QuemRPen_pwfp() As Field
            Get
                Return _QuemRPen_pwfp
            End Get
            Set(ByVal Value As Field)
                _QuemRPen_pwfp = Value
            End Set
        End Property

        Public Property QdoLPen_pwfp() As Field
            Get
                Return _QdoLPen_pwfp
            End Get
            Set(ByVal Value As Field)
                _QdoLPen_pwfp = Value
            End Set
        End Property

        Public Property NumPen_pwfp() As Field
            Get
                Return _NumPen_pwfp
            End Get
            Set(ByVal Value As Field)
                _NumPen_pwfp = Value
            End Set
        End Property

        Public Property VisivelUAUweb_pwfp() As Field
            Get
                Return _VisivelUAUweb_pwfp
            End Get
            Set(ByVal Value As Field)
                _VisivelUAUweb_pwfp = Value
            End Set
        End Property

        Public Property ObsCliente_pwfp() As Field
            Get
                Return _ObsCliente_pwfp
            End Get
            Set(ByVal Value As Field)
                _ObsCliente_pwfp = Value
            End Set
        End Property

        Public Property Identificador_pwfp() As Field
            Get
                Return _Identificador_pwfp
            End Get
            Set(ByVal Value As Field)
                _Identificador_pwfp = Value
            End Set
        End Property

        Public Property MultiplaResposta_pwfp() As Field
            Get
                Return _MultiplaResposta_pwfp
            End Get
            Set(ByVal Value As Field)
                _MultiplaResposta_pwfp = Value
            End Set
        End Property

    End Class
#End Region	   

#Region "Joins"
    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list and adds join conditions and result columns to
    ''' it. Conditions on this table's columns are created on demand and reused: the column
    ''' properties cache them, and the TearOff properties look them up by column name before
    ''' creating one.
    ''' </summary>
    <ComVisible(false)>
    Public Class JoinClause
        ''' <summary>
        ''' Holds the wrapped JoinParameter. All conditions and result columns go to it rather than
        ''' to this object.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub


        ''' <summary>
        ''' Passes the name straight to AddResultColumnFromJoinedTable.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears only the result columns. Join conditions are untouched.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the condition dictionary and the cached slots together, so a column read
        ''' afterwards creates a new condition instead of returning one no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumVtwf_pwfp_J = Nothing
            Me._NumPasso_pwfp_J = Nothing
            Me._UsrResp_pwfp_J = Nothing
            Me._Obs_pwfp_J = Nothing
            Me._ComEmail_pwfp_J = Nothing
            Me._TempoTermino_pwfp_J = Nothing
            Me._Decisao_pwfp_J = Nothing
            Me._QuemRPen_pwfp_J = Nothing
            Me._QdoLPen_pwfp_J = Nothing
            Me._NumPen_pwfp_J = Nothing
            Me._VisivelUAUweb_pwfp_J = Nothing
            Me._ObsCliente_pwfp_J = Nothing
            Me._Identificador_pwfp_J = Nothing
            Me._MultiplaResposta_pwfp_J = Nothing
        End Sub
        
        Public Function AddJoinCondition( ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal ) As JoinCondition
            Dim joincond as JoinCondition
            Dim strColumnName as String

            If FromJoinClause Is Nothing Then
                strColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Alias and column are bracketed separately, so the key includes the brackets and
                ' the dot.
                strColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' The lookup key is the same string passed as the new condition's first argument, so a
            ' second call with the same inputs finds the first one.
            If Me._joinparameter.JoinConditions.ContainsKey(strColumnName) = True Then
                joincond = Me._joinparameter.JoinConditions(strColumnName)
            Else
                ' New conditions get the key string, the given operand and no table name, unlike
                ' the TearOff conditions, which name PassoWorkflowPend.
                joincond = New JoinCondition(strColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joincond)
            End If
            Return joincond
        End Function

        
        ''' <summary>
        ''' Cached per JoinClause. JoinsProxy builds a new JoinClause on each lookup, so this cache
        ''' often starts empty, but the TearOff path still returns the condition already in the
        ''' dictionary.
        ''' </summary>
        Public ReadOnly Property NumVtwf_pwfp() As JoinCondition 
            Get
                if Me._NumVtwf_pwfp_J Is Nothing Then
                    Me._NumVtwf_pwfp_J = TearOff.NumVtwf_pwfp
                end if
                Return Me._NumVtwf_pwfp_J
            End Get
        End Property

        Public ReadOnly Property NumPasso_pwfp() As JoinCondition 
            Get
                if Me._NumPasso_pwfp_J Is Nothing Then
                    Me._NumPasso_pwfp_J = TearOff.NumPasso_pwfp
                end if
                Return Me._NumPasso_pwfp_J
            End Get
        End Property

        Public ReadOnly Property UsrResp_pwfp() As JoinCondition 
            Get
                if Me._UsrResp_pwfp_J Is Nothing Then
                    Me._UsrResp_pwfp_J = TearOff.UsrResp_pwfp
                end if
                Return Me._UsrResp_pwfp_J
            End Get
        End Property

        Public ReadOnly Property Obs_pwfp() As JoinCondition 
            Get
                if Me._Obs_pwfp_J Is Nothing Then
                    Me._Obs_pwfp_J = TearOff.Obs_pwfp
                end if
                Return Me._Obs_pwfp_J
            End Get
        End Property

        Public ReadOnly Property ComEmail_pwfp() As JoinCondition 
            Get
                if Me._ComEmail_pwfp_J Is Nothing Then
                    Me._ComEmail_pwfp_J = TearOff.ComEmail_pwfp
                end if
                Return Me._ComEmail_pwfp_J
            End Get
        End Property

        Public ReadOnly Property TempoTermino_pwfp() As JoinCondition 
            Get
                if Me._TempoTermino_pwfp_J Is Nothing Then
                    Me._TempoTermino_pwfp_J = TearOff.TempoTermino_pwfp
                end if
                Return Me._TempoTermino_pwfp_J
            End Get
        End Property

        Public ReadOnly Property Decisao_pwfp() As JoinCondition 
            Get
                if Me._Decisao_pwfp_J Is Nothing Then
                    Me._Decisao_pwfp_J = TearOff.Decisao_pwfp
                end if
                Return Me._Decisao_pwfp_J
            End Get
        End Property

        Public ReadOnly Property QuemRPen_pwfp() As JoinCondition 
            Get
                if Me._QuemRPen_pwfp_J Is Nothing Then
                    Me._QuemRPen_pwfp_J = TearOff.QuemRPen_pwfp
                end if
                Return Me._QuemRPen_pwfp_J
            End Get
        End Property

        Public ReadOnly Property QdoLPen_pwfp() As JoinCondition 
            Get
                if Me._QdoLPen_pwfp_J Is Nothing Then
                    Me._QdoLPen_pwfp_J = TearOff.QdoLPen_pwfp
                end if
                Return Me._QdoLPen_pwfp_J
            End Get
        End Property

        Public ReadOnly Property NumPen_pwfp() As JoinCondition 
            Get
                if Me._NumPen_pwfp_J Is Nothing Then
                    Me._NumPen_pwfp_J = TearOff.NumPen_pwfp
                end if
                Return Me._NumPen_pwfp_J
            End Get
        End Property

        Public ReadOnly Property VisivelUAUweb_pwfp() As JoinCondition 
            Get
                if Me._VisivelUAUweb_pwfp_J Is Nothing Then
                    Me._VisivelUAUweb_pwfp_J = TearOff.VisivelUAUweb_pwfp
                end if
                Return Me._VisivelUAUweb_pwfp_J
            End Get
        End Property

        Public ReadOnly Property ObsCliente_pwfp() As JoinCondition 
            Get
                if Me._ObsCliente_pwfp_J Is Nothing Then
                    Me._ObsCliente_pwfp_J = TearOff.ObsCliente_pwfp
                end if
                Return Me._ObsCliente_pwfp_J
            End Get
        End Property

        Public ReadOnly Property Identificador_pwfp() As JoinCondition 
            Get
                if Me._Identificador_pwfp_J Is Nothing Then
                    Me._Identificador_pwfp_J = TearOff.Identificador_pwfp
                end if
                Return Me._Identificador_pwfp_J
            End Get
        End Property

        Public ReadOnly Property MultiplaResposta_pwfp() As JoinCondition 
            Get
                if Me._MultiplaResposta_pwfp_J Is Nothing Then
                    Me._MultiplaResposta_pwfp_J = TearOff.MultiplaResposta_pwfp
                end if
                Return Me._MultiplaResposta_pwfp_J
            End Get
        End Property


        
        ''' <summary>
        ''' Creates or returns conditions directly in the JoinParameter's dictionary, keyed by the
        ''' bare column name. Reading a property twice returns the same condition, unlike the where
        ''' and aggregate tear-offs.
        ''' </summary>
        <ComVisible(false)>
        Public Class TearOffJoinParameter

''' <summary>
''' Holds the JoinParameter itself rather than the JoinClause, so conditions land in the shared
''' dictionary.
''' </summary>
Public Sub New(ByVal clause As JoinParameter)
	Me._clause = clause
End Sub

            Public ReadOnly Property NumVtwf_pwfp() As JoinCondition 
                Get
                    ' A key found here means an earlier read, through this or any other JoinClause
                    ' on the same JoinParameter, already created the condition.
                    If Me._clause.JoinConditions.ContainsKey("NumVtwf_pwfp") = True Then
                        Return Me._clause.JoinConditions("NumVtwf_pwfp")
                    Else
                        ' The last argument names PassoWorkflowPend as the condition's table. The
                        ' parameter comes from the shared factory, with Operand.Equal.
                        Dim joincond As JoinCondition = New JoinCondition(ColumnNames.NumVtwf_pwfp, _PassoWorkflowPend.Parameters.NumVtwf_pwfp, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflowPend")
                        Me._clause.AddJoinCondition(joincond)
                        Return joincond
                    End If
                End Get
            End Property

            Public ReadOnly Property NumPasso_pwfp() As JoinCondition 
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumPasso_pwfp") = True Then
                        Return Me._clause.JoinConditions("NumPasso_pwfp")
                    Else
                        Dim joincond As JoinCondition = New JoinCondition(ColumnNames.NumPasso_pwfp, _PassoWorkflowPend.Parameters.NumPasso_pwfp, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflowPend")
                        Me._clause.AddJoinCondition(joincond)
                        Return joincond
                    End If
                End Get
            End Property

            Public ReadOnly Property UsrResp_pwfp() As JoinCondition 
                Get
                    If Me._clause.JoinConditions.ContainsKey("UsrResp_pwfp") = True Then
                        Return Me._clause.JoinConditions("UsrResp_pwfp")
                    Else
                        Dim joincond As JoinCondition = New JoinCondition(ColumnNames.UsrResp_pwfp, _PassoWorkflowPend.Parameters.UsrResp_pwfp, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflowPend")
                        Me._clause.AddJoinCondition(joincond)
                        Return joincond
                    End If
                End Get
            End Property

            Public ReadOnly Property Obs_pwfp() As JoinCondition 
                Get
                    If Me._clause.JoinConditions.ContainsKey("Obs_pwfp") = True Then
                        Return Me._clause.JoinConditions("Obs_pwfp")
                    Else
                        Dim joincond As JoinCondition = New JoinCondition(ColumnNames.Obs_pwfp, _PassoWorkflowPend.Parameters.Obs_pwfp, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflowPend")
                        Me._clause.AddJoinCondition(joincond)
                        Return joincond
                    End If
                End Get
            End Property

            Public ReadOnly Property ComEmail_pwfp() As JoinCondition 
                Get
                    If Me._clause.JoinConditions.ContainsKey("ComEmail_pwfp") = True Then
                        Return Me._clause.JoinConditions("ComEmail_pwfp")
                    Else
                        Dim joincond As JoinCondition = New JoinCondition(ColumnNames.ComEmail_pwfp, _PassoWorkflowPend.Parameters.ComEmail_pwfp, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflowPend")
                        Me._clause.AddJoinCondition(joincond)
                        Return joincond
                    End If
                End Get
            End Property

            Public ReadOnly Property TempoTermino_pwfp() As JoinCondition 
                Get
                    If Me._clause.JoinConditions.ContainsKey("TempoTermino_pwfp") = True Then
                        Return Me._clause.JoinConditions("TempoTermino_pwfp")
                    Else
                        Dim joincond As JoinCondition = New JoinCondition(ColumnNames.TempoTermino_pwfp, _PassoWorkflowPend.Parameters.TempoTermino_pwfp, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflowPend")
                        Me._clause.AddJoinCondition(joincond)
                        Return joincond
                    End If
                End Get
            End Property

            Public ReadOnly Property Decisao_pwfp() As JoinCondition 
                Get
                    If Me._clause.JoinConditions.ContainsKey("Decisao_pwfp") = True Then
                        Return Me._clause.JoinConditions("Decisao_pwfp")
                    Else
                        Dim joincond As JoinCondition = New JoinCondition(ColumnNames.Decisao_pwfp, _PassoWorkflowPend.Parameters.Decisao_pwfp, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflowPend")
                        Me._clause.AddJoinCondition(joincond)
                        Return joincond
                    End If
                End Get
            End Property

            Public ReadOnly Property QuemRPen_pwfp() As JoinCondition 
                Get
                    If Me._clause.JoinConditions.ContainsKey("QuemRPen_pwfp") = True Then
                        Return Me._clause.JoinConditions("QuemRPen_pwfp")
                    Else
                        Dim joincond As JoinCondition = New JoinCondition(ColumnNames.QuemRPen_pwfp, _PassoWorkflowPend.Parameters.QuemRPen_pwfp, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflowPend")
                        Me._clause.AddJoinCondition(joincond)
                        Return joincond
                    End If
                End Get
            End Property

            Public ReadOnly Property QdoLPen_pwfp() As JoinCondition 
                Get
                    If Me._clause.JoinConditions.ContainsKey("QdoLPen_pwfp") = True Then
                        Return Me._clause.JoinConditions("QdoLPen_pwfp")
                    Else
                        Dim joincond As JoinCondition = New JoinCondition(ColumnNames.QdoLPen_pwfp, _PassoWorkflowPend.Parameters.QdoLPen_pwfp, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflowPend")
                        Me._clause.AddJoinCondition(joincond)
                        Return joincond
                    End If
                End Get
            End Property

            Public ReadOnly Property NumPen_pwfp() As JoinCondition 
                Get
                    If Me._clause.JoinConditions.ContainsKey("NumPen_pwfp") = True Then
                        Return Me._clause.JoinConditions("NumPen_pwfp")
                    Else
                        Dim joincond As JoinCondition = New JoinCondition(ColumnNames.NumPen_pwfp, _PassoWorkflowPend.Parameters.NumPen_pwfp, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflowPend")
                        Me._clause.AddJoinCondition(joincond)
                        Return joincond
                    End If
                End Get
            End Property

            Public ReadOnly Property VisivelUAUweb_pwfp() As JoinCondition 
                Get
                    If Me._clause.JoinConditions.ContainsKey("VisivelUAUweb_pwfp") = True Then
                        Return Me._clause.JoinConditions("VisivelUAUweb_pwfp")
                    Else
                        Dim joincond As JoinCondition = New JoinCondition(ColumnNames.VisivelUAUweb_pwfp, _PassoWorkflowPend.Parameters.VisivelUAUweb_pwfp, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflowPend")
                        Me._clause.AddJoinCondition(joincond)
                        Return joincond
                    End If
                End Get
            End Property

            Public ReadOnly Property ObsCliente_pwfp() As JoinCondition 
                Get
                    If Me._clause.JoinConditions.ContainsKey("ObsCliente_pwfp") = True Then
                        Return Me._clause.JoinConditions("ObsCliente_pwfp")
                    Else
                        Dim joincond As JoinCondition = New JoinCondition(ColumnNames.ObsCliente_pwfp, _PassoWorkflowPend.Parameters.ObsCliente_pwfp, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflowPend")
                        Me._clause.AddJoinCondition(joincond)
                        Return joincond
                    End If
                End Get
            End Property

            Public ReadOnly Property Identificador_pwfp() As JoinCondition 
                Get
                    If Me._clause.JoinConditions.ContainsKey("Identificador_pwfp") = True Then
                        Return Me._clause.JoinConditions("Identificador_pwfp")
                    Else
                        Dim joincond As JoinCondition = New JoinCondition(ColumnNames.Identificador_pwfp, _PassoWorkflowPend.Parameters.Identificador_pwfp, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflowPend")
                        Me._clause.AddJoinCondition(joincond)
                        Return joincond
                    End If
                End Get
            End Property

            Public ReadOnly Property MultiplaResposta_pwfp() As JoinCondition 
                Get
                    If Me._clause.JoinConditions.ContainsKey("MultiplaResposta_pwfp") = True Then
                        Return Me._clause.JoinConditions("MultiplaResposta_pwfp")
                    Else
                        Dim joincond As JoinCondition = New JoinCondition(ColumnNames.MultiplaResposta_pwfp, _PassoWorkflowPend.Parameters.MultiplaResposta_pwfp, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflowPend")
                        Me._clause.AddJoinCondition(joincond)
                        Return joincond
                    End If
                End Get
            End Property


Private _clause as JoinParameter
End Class

        ''' <summary>
        ''' Built once per JoinClause on the same JoinParameter this clause wraps.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
Get
	If _tearOff Is Nothing Then
		_tearOff = new TearOffJoinParameter(_joinparameter)
	End If

	Return _tearOff
End Get
End Property

        ''' <summary>
        ''' Condition cache slots, cleared by ClearJoinConditions.
        ''' </summary>
        Private _NumVtwf_pwfp_J As JoinCondition = Nothing
        Private _NumPasso_pwfp_J As JoinCondition = Nothing
        Private _UsrResp_pwfp_J As JoinCondition = Nothing
        Private _Obs_pwfp_J As JoinCondition = Nothing
        Private _ComEmail_pwfp_J As JoinCondition = Nothing
        Private _TempoTermino_pwfp_J As JoinCondition = Nothing
        Private _Decisao_pwfp_J As JoinCondition = Nothing
        Private _QuemRPen_pwfp_J As JoinCondition = Nothing
        Private _QdoLPen_pwfp_J As JoinCondition = Nothing
        Private _NumPen_pwfp_J As JoinCondition = Nothing
        Private _VisivelUAUweb_pwfp_J As JoinCondition = Nothing
        Private _ObsCliente_pwfp_J As JoinCondition = Nothing
        Private _Identificador_pwfp_J As JoinCondition = Nothing
        Private _MultiplaResposta_pwfp_J As JoinCondition = Nothing

        Private _joinparameter as JoinParameter
        Private _tearOff As TearOffJoinParameter
        
    End Class

    ''' <summary>
    ''' Typed view over the join list that wraps each entry in a JoinClause on lookup.
    ''' </summary>
    <ComVisible(false)> 
    Public Class JoinsProxy 
        Inherits ListJoinsParameter
        
        ''' <summary>
        ''' Looks up by alias. A missing alias returns Nothing instead of throwing, so callers must
        ''' check the result. Each successful lookup wraps the entry in a new JoinClause object.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String ) As JoinClause
            Get
                If Me.Contains( JoinedAlias ) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

        Public Sub New()

        End Sub
    End Class

    ''' <summary>
    ''' Creates the proxy on first read and passes it to Query.SetJoins once. Later reads return the
    ''' same proxy, so joins added through it stay with this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
         If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
#End Region
 	
End Class
