' Reads LogWebhook rows and exposes the current row's eight columns as typed properties. LoadAll
' and LoadByPrimaryKey both hand a SELECT over QuerySource to LoadFromSql. The keyed load puts in
' front of its text a parameter declaration built from a name-to-value list. The Parameters class
' supplies one ADODB parameter per column, with the SQL type and size used by the commands built
' for the table, and LogWebhookColumnNames publishes the column-name constants through COM. Each
' typed property finds its column by passing both its MyFields slot and its ColumnNames constant
' to GetField, then reads or writes through the base class.
Imports System
Imports System.Data
Imports System.Data.SqlClient

Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Runtime.InteropServices
Imports UAUADODB

Partial Public MustInherit Class _LogWebhook
	Inherits SqlClientEntity

    ''' <summary>
    ''' Loads the table's rows with no parameters. The table name comes from QuerySource, which the
    ''' constructor sets to LogWebhook.
    ''' </summary>
    Public Overloads Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row whose Codigo_logwk matches. The key parameter and its value go into
    ''' listaParametros, and CriaDeclaracaoParametros turns that list into declaration text. The
    ''' same list is then passed to LoadFromSql with the final SQL.
    ''' </summary>
    Public Overridable Overloads Function LoadByPrimaryKey(ByVal Codigo_logwk As Integer) As Boolean

        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim sqlACRESCENTADO As String = ""

        listaParametros.Add(_LogWebhook.Parameters.Codigo_logwk, Codigo_logwk)

        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        ' sqlACRESCENTADO is still empty here, so this text ends at WHERE. The key condition is
        ' filled in on the next line and appended in the LoadFromSql call. Moving that assignment
        ' above this line would put the condition into the text twice.
        strSQL = strSQL & "SELECT * FROM [" & QuerySource & "] WHERE " & sqlACRESCENTADO
        sqlACRESCENTADO = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strSQL & sqlACRESCENTADO, listaParametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' A Static local in an instance method keeps one LogWebhookColumnNames per entity instance. It
    ''' is created on the first call and returned on every later one.
    ''' </summary>
    Public Function ColumnNamesCOM() As LogWebhookColumnNames
        Static objColumnNames As LogWebhookColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New LogWebhookColumnNames()
        End If
        Return objColumnNames
    End Function

    ''' <summary>
    ''' Each property here calls CriaADODBAParameter again on every read, passing the column name
    ''' with an @ in front, its SqlDbType and its size. Integer and date columns pass size 0.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Codigo_logwk As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_logwk", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Data_logwk As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Data_logwk", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UrlRequest_logwk As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UrlRequest_logwk", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property StatusRequest_logwk As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@StatusRequest_logwk", SqlDbType.VarChar, 25)
            End Get
        End Property

        Public Shared ReadOnly Property PayloadBody_logwk As Parameter
            Get
                ' 2147483647 is Integer.MaxValue, the size given to both Text payload columns.
                Return UAUADODBUtil.CriaADODBAParameter("@PayloadBody_logwk", SqlDbType.Text, 2147483647)
            End Get
        End Property

        Public Shared ReadOnly Property PayloadResponse_logwk As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PayloadResponse_logwk", SqlDbType.Text, 2147483647)
            End Get
        End Property

        Public Shared ReadOnly Property CodEvRequest_logwk As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodEvRequest_logwk", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodWebhook_logwk As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodWebhook_logwk", SqlDbType.Int, 0)
            End Get
        End Property

    End Class

#Region "ColumnNamesCOM"

	''' <summary>
	''' Each property returns the matching _LogWebhook.ColumnNames constant, so COM callers see the
	''' same column names as .NET code.
	''' </summary>
	<ComClass()> _
    Public Class LogWebhookColumnNames
	
        Public ReadOnly Property Codigo_logwk() As String
            Get
                Return _LogWebhook.ColumnNames.Codigo_logwk
            End Get
        End Property

        Public ReadOnly Property Data_logwk() As String
            Get
                Return _LogWebhook.ColumnNames.Data_logwk
            End Get
        End Property

        Public ReadOnly Property UrlRequest_logwk() As String
            Get
                Return _LogWebhook.ColumnNames.UrlRequest_logwk
            End Get
        End Property

        Public ReadOnly Property StatusRequest_logwk() As String
            Get
                Return _LogWebhook.ColumnNames.StatusRequest_logwk
            End Get
        End Property

        Public ReadOnly Property PayloadBody_logwk() As String
            Get
                Return _LogWebhook.ColumnNames.PayloadBody_logwk
            End Get
        End Property

        Public ReadOnly Property PayloadResponse_logwk() As String
            Get
                Return _LogWebhook.ColumnNames.PayloadResponse_logwk
            End Get
        End Property

        Public ReadOnly Property CodEvRequest_logwk() As String
            Get
                Return _LogWebhook.ColumnNames.CodEvRequest_logwk
            End Get
        End Property

        Public ReadOnly Property CodWebhook_logwk() As String
            Get
                Return _LogWebhook.ColumnNames.CodWebhook_logwk
            End Get
        End Property

    End Class
#End Region

#Region "Properties"

	''' <summary>
	''' These are typed accessors over the current row. Each getter and setter passes its MyFields
	''' slot and ColumnNames constant to GetField, then reads or writes through the base class's
	''' typed Get and Set helpers.
	''' </summary>
	Public Overridable Property [Codigo_logwk] As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.[Codigo_logwk], ColumnNames.Codigo_logwk))
        End Get
        Set(Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.[Codigo_logwk], ColumnNames.Codigo_logwk), Value)
        End Set
	End Property

	''' <summary>
	''' The setter takes Date, which is the same type as DateTime in Visual Basic.
	''' </summary>
	Public Overridable Property [Data_logwk] As DateTime 
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.[Data_logwk], ColumnNames.Data_logwk))
        End Get
        Set(value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.[Data_logwk], ColumnNames.Data_logwk), value)
        End Set
	End Property

	Public Overridable Property [UrlRequest_logwk] As String 
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.[UrlRequest_logwk], ColumnNames.UrlRequest_logwk))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.[UrlRequest_logwk], ColumnNames.UrlRequest_logwk), value)
        End Set
	End Property

	Public Overridable Property [StatusRequest_logwk] As String 
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.[StatusRequest_logwk], ColumnNames.StatusRequest_logwk))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.[StatusRequest_logwk], ColumnNames.StatusRequest_logwk), value)
        End Set
	End Property

	Public Overridable Property [PayloadBody_logwk] As String 
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.[PayloadBody_logwk], ColumnNames.PayloadBody_logwk))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.[PayloadBody_logwk], ColumnNames.PayloadBody_logwk), value)
        End Set
	End Property

	Public Overridable Property [PayloadResponse_logwk] As String 
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.[PayloadResponse_logwk], ColumnNames.PayloadResponse_logwk))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.[PayloadResponse_logwk], ColumnNames.PayloadResponse_logwk), value)
        End Set
	End Property

	Public Overridable Property [CodEvRequest_logwk] As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.[CodEvRequest_logwk], ColumnNames.CodEvRequest_logwk))
        End Get
        Set(Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.[CodEvRequest_logwk], ColumnNames.CodEvRequest_logwk), Value)
        End Set
	End Property

	Public Overridable Property [CodWebhook_logwk] As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.[CodWebhook_logwk], ColumnNames.CodWebhook_logwk))
        End Get
        Set(Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.[CodWebhook_logwk], ColumnNames.CodWebhook_logwk), Value)
        End Set
	End Property


#End Region  
    
#Region "Fields Struct"
    ''' <summary>
    ''' Holds one Field slot per column, handed to GetField by every typed and string property. The
    ''' auto-properties have no initializer, so each slot starts as Nothing.
    ''' </summary>
    Private class MyFields

		Public Property [Codigo_logwk] As Field

		Public Property [Data_logwk] As Field

		Public Property [UrlRequest_logwk] As Field

		Public Property [StatusRequest_logwk] As Field

		Public Property [PayloadBody_logwk] As Field

		Public Property [PayloadResponse_logwk] As Field

		Public Property [CodEvRequest_logwk] As Field

		Public Property [CodWebhook_logwk] As Field

	End Class

	''' <summary>
	''' Each entity instance gets its own MyFields, so field slots are not shared between entities.
	''' </summary>
	Private fields As MyFields = New MyFields()
#End Region	

End Class
