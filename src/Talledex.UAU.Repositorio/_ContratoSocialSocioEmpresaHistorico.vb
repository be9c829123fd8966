' Maps one table, named by QuerySource, onto an entity whose base class holds the loaded rows.
' Typed properties read and write columns of the current row, and the s_ twins convert between
' text and values, turning empty text into NULL. Rows are read by LoadAll and LoadByPrimaryKey, or
' after the Where, Aggregate and Joins builders add conditions to the base Query. Writes use the
' commands built by GetInsertCommand, GetUpdateCommand and GetDeleteCommand, whose parameters come
' from the nested Parameters class. The Info-based AddNew, Insert, Alter and Delete call the
' validation helpers first, and Delete also drops the matching row from the rows already loaded.
Option Strict On
Imports System
Imports System.Data
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Text
''' <summary>
''' Being MustInherit, the class is never created directly. Each instance is a subclass, and every
''' member below works on the recordset and Query that the SqlClientEntity base keeps for that
''' instance. The nineteen column names are repeated in many places: MyFields, both name classes,
''' the typed and s_ properties, the three clause classes, Parameters, CreateParameters, GetInfoData
''' and AddNew(info). Adding or renaming a column therefore means editing all of those lists
''' together.
''' </summary>
Public MustInherit Class _ContratoSocialSocioEmpresaHistorico
    Inherits SqlClientEntity
#Region "   Public Constructor "

    Public Sub New()
        ' QuerySource is the table name read by LoadAll, LoadByPrimaryKey, the three command
        ' builders and the WhereClause tear-offs, so it must be set before any of them runs. The
        ' constructor is the one place in this class that assigns it.
        Me.QuerySource = "ContratoSocialSocioEmpresaHistorico"
    End Sub

#End Region

#Region "AddNew() Override"
    ''' <summary>
    ''' Overloads Overrides keeps this parameterless form alongside AddNew(info) below, and it only
    ''' forwards to the base. The Info overload calls MyBase.AddNew directly, so that path skips
    ''' this override and any further override in a subclass, because a MyBase call is never
    ''' dispatched virtually.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
#End Region

#Region "   Public Methods  "

    ''' <summary>
    ''' Loads every row of the table with no filter. The result is the Boolean returned by
    ''' LoadFromSql, and what that value means for an empty table is decided by the base class.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing
        ' The statement has no placeholders, so Nothing is passed as the parameter list. Unlike
        ' the other statements in this class, the table name is not wrapped in brackets, so
        ' QuerySource has to be a name that SQL accepts without quoting.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function


    ''' <summary>
    ''' Loads the row whose three key columns match the arguments. The argument order puts
    ''' EmpresaSocia_csseh first, which matches GetPrimaryKeyFields and both Delete overloads but
    ''' not the order in which the parameters are added below. The Int16 and Int32 types match the
    ''' SmallInt and Int parameters defined in the Parameters class, so out-of-range values are
    ''' stopped by the argument types before any query text is built.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal EmpresaSocia_csseh As Int16, ByVal Empresa_csseh As Int16, ByVal NumHist_csseh As Int32) As Boolean
        ' The dictionary maps each Parameter object to the value to bind. Each key comes from
        ' reading a Parameters property, which calls UAUADODBUtil.CriaADODBAParameter again on
        ' every read, and this class stores none of those objects.
        Dim parameters As New ListDictionary()
        Dim wherePrimaryKey As String = ""
        ' Entries are added in the order Empresa_csseh, EmpresaSocia_csseh, NumHist_csseh.
        ' GetDeleteCommand appends its three parameters in the same order, so if a key column is
        ' added, both places should change together.
        parameters.Add(_ContratoSocialSocioEmpresaHistorico.Parameters.Empresa_csseh, Empresa_csseh)

        parameters.Add(_ContratoSocialSocioEmpresaHistorico.Parameters.EmpresaSocia_csseh, EmpresaSocia_csseh)

        parameters.Add(_ContratoSocialSocioEmpresaHistorico.Parameters.NumHist_csseh, NumHist_csseh)

        ' The text that UAUADODBUtil.CriaDeclaracaoParametros produces from the dictionary starts
        ' the batch, and everything appended afterwards follows it in the same command text.
        Dim consultaSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' At this point wherePrimaryKey is still empty, so this step appends the statement only up
        ' to the word WHERE, for example SELECT * FROM [ContratoSocialSocioEmpresaHistorico] WHERE
        ' with the constructor's QuerySource. The key condition is added by the next two
        ' statements. Moving the GetWherePrimaryKey call above this statement would put the
        ' condition into the text twice.
        consultaSql &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey

        ' GetWherePrimaryKey comes from the base class and supplies the whole condition after
        ' WHERE. This class overrides GetPrimaryKeyFields, which lists the same three key columns
        ' whose values sit in the dictionary.
        wherePrimaryKey = Me.GetWherePrimaryKey()
        consultaSql &= wherePrimaryKey

        ' The dictionary and the finished text go to LoadFromSql as a plain text command, and its
        ' Boolean result is returned to the caller unchanged.
        Return MyBase.LoadFromSql(consultaSql, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function


#End Region

#Region "   Private MEMBERS "
    ''' <summary>
    ''' Each entity instance has one MyFields holder. Every typed property hands one of its slots,
    ''' together with the matching column name, to the base GetField. Apart from the lazily built
    ''' clause and name objects, it is the only per-column state this class keeps.
    ''' </summary>
    Private fields As New MyFields()

#End Region

#Region "  MyFields Inner Class"
    ''' <summary>
    ''' Holds one Field slot for each of the nineteen columns. It is Private, so only this class
    ''' reads or writes it, and each property is a plain get and set pair with no logic of its own.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' The first three slots belong to the key columns Empresa_csseh, EmpresaSocia_csseh and
        ''' NumHist_csseh. The order of the slots has no effect on SQL, which takes its column order
        ''' from CreateParameters.
        ''' </summary>
        Private m_Empresa_csseh As Field
        Public Property Empresa_csseh() As Field
            Get
                Return m_Empresa_csseh
            End Get
            Set(ByVal value As Field)
                m_Empresa_csseh = value
            End Set
        End Property
        Private m_EmpresaSocia_csseh As Field
        Public Property EmpresaSocia_csseh() As Field
            Get
                Return m_EmpresaSocia_csseh
            End Get
            Set(ByVal value As Field)
                m_EmpresaSocia_csseh = value
            End Set
        End Property
        Private m_NumHist_csseh As Field
        Public Property NumHist_csseh() As Field
            Get
                Return m_NumHist_csseh
            End Get
            Set(ByVal value As Field)
                m_NumHist_csseh = value
            End Set
        End Property
        Private m_PorcCota_csseh As Field
        Public Property PorcCota_csseh() As Field
            Get
                Return m_PorcCota_csseh
            End Get
            Set(ByVal value As Field)
                m_PorcCota_csseh = value
            End Set
        End Property
        Private m_ValCota_csseh As Field
        Public Property ValCota_csseh() As Field
            Get
                Return m_ValCota_csseh
            End Get
            Set(ByVal value As Field)
                m_ValCota_csseh = value
            End Set
        End Property
        Private m_VinculoSocietario_csseh As Field
        Public Property VinculoSocietario_csseh() As Field
            Get
                Return m_VinculoSocietario_csseh
            End Get
            Set(ByVal value As Field)
                m_VinculoSocietario_csseh = value
            End Set
        End Property
        Private m_Cap_csseh As Field
        Public Property Cap_csseh() As Field
            Get
                Return m_Cap_csseh
            End Get
            Set(ByVal value As Field)
                m_Cap_csseh = value
            End Set
        End Property
        Private m_PorcCotaVotante_csseh As Field
        Public Property PorcCotaVotante_csseh() As Field
            Get
                Return m_PorcCotaVotante_csseh
            End Get
            Set(ByVal value As Field)
                m_PorcCotaVotante_csseh = value
            End Set
        End Property
        Private m_TipoRelacionamentoSocietario_csseh As Field
        Public Property TipoRelacionamentoSocietario_csseh() As Field
            Get
                Return m_TipoRelacionamentoSocietario_csseh
            End Get
            Set(ByVal value As Field)
                m_TipoRelacionamentoSocietario_csseh = value
            End Set
        End Property
        Private m_Obra_csseh As Field
        Public Property Obra_csseh() As Field
            Get
                Return m_Obra_csseh
            End Get
            Set(ByVal value As Field)
                m_Obra_csseh = value
            End Set
        End Property
        Private m_CodPesRepLegal_csseh As Field
        Public Property CodPesRepLegal_csseh() As Field
            Get
                Return m_CodPesRepLegal_csseh
            End Get
            Set(ByVal value As Field)
                m_CodPesRepLegal_csseh = value
            End Set
        End Property
        Private m_QualificacaoPesSped_csseh As Field
        Public Property QualificacaoPesSped_csseh() As Field
            Get
                Return m_QualificacaoPesSped_csseh
            End Get
            Set(ByVal value As Field)
                m_QualificacaoPesSped_csseh = value
            End Set
        End Property
        Private m_ObraInsumo_csseh As Field
        Public Property ObraInsumo_csseh() As Field
            Get
                Return m_ObraInsumo_csseh
            End Get
            Set(ByVal value As Field)
                m_ObraInsumo_csseh = value
            End Set
        End Property
        Private m_ItemProcesso_csseh As Field
        Public Property ItemProcesso_csseh() As Field
            Get
                Return m_ItemProcesso_csseh
            End Get
            Set(ByVal value As Field)
                m_ItemProcesso_csseh = value
            End Set
        End Property
        Private m_InsumoPlanejado_csseh As Field
        Public Property InsumoPlanejado_csseh() As Field
            Get
                Return m_InsumoPlanejado_csseh
            End Get
            Set(ByVal value As Field)
                m_InsumoPlanejado_csseh = value
            End Set
        End Property
        Private m_Produto_csseh As Field
        Public Property Produto_csseh() As Field
            Get
                Return m_Produto_csseh
            End Get
            Set(ByVal value As Field)
                m_Produto_csseh = value
            End Set
        End Property
        Private m_Contrato_csseh As Field
        Public Property Contrato_csseh() As Field
            Get
                Return m_Contrato_csseh
            End Get
            Set(ByVal value As Field)
                m_Contrato_csseh = value
            End Set
        End Property
        Private m_Item_csseh As Field
        Public Property Item_csseh() As Field
            Get
                Return m_Item_csseh
            End Get
            Set(ByVal value As Field)
                m_Item_csseh = value
            End Set
        End Property
        Private m_Comp_csseh As Field
        Public Property Comp_csseh() As Field
            Get
                Return m_Comp_csseh
            End Get
            Set(ByVal value As Field)
                m_Comp_csseh = value
            End Set
        End Property
    End Class
#End Region

#Region "   Public Function GetColumnNames"
    ''' <summary>
    ''' Cache for ColumnNamesCOM. It stays Nothing until the first call, and after that the same
    ''' object is returned for the life of this entity.
    ''' </summary>
    Private mj As ContratoSocialSocioEmpresaHistoricoColumnNames

    ''' <summary>
    ''' Gives COM callers the column names through an object, because the Const fields in
    ''' ColumnNames are hidden from COM. MyClass refers to the field declared in this class, and the
    ''' object is created only on the first call.
    ''' </summary>
    Public Function ColumnNamesCOM() As ContratoSocialSocioEmpresaHistoricoColumnNames
        If (MyClass.mj Is Nothing) Then
            MyClass.mj = New ContratoSocialSocioEmpresaHistoricoColumnNames()
        End If
        Return MyClass.mj
    End Function

    ''' <summary>
    ''' ComClass makes the Visual Basic compiler expose the public members as a COM class interface.
    ''' Each property returns its own name as a fixed string, so the object carries no state and one
    ''' cached instance is enough.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class ContratoSocialSocioEmpresaHistoricoColumnNames
        Public ReadOnly Property Empresa_csseh() As String
            Get
                Return "Empresa_csseh"
            End Get
        End Property
        Public ReadOnly Property EmpresaSocia_csseh() As String
            Get
                Return "EmpresaSocia_csseh"
            End Get
        End Property
        Public ReadOnly Property NumHist_csseh() As String
            Get
                Return "NumHist_csseh"
            End Get
        End Property
        ''' <summary>
        ''' The names here must match the Const values in ColumnNames one for one. The two classes
        ''' give COM and .NET callers the same nineteen strings, so a rename has to be made in both.
        ''' </summary>
        Public ReadOnly Property PorcCota_csseh() As String
            Get
                Return "PorcCota_csseh"
            End Get
        End Property
        Public ReadOnly Property ValCota_csseh() As String
            Get
                Return "ValCota_csseh"
            End Get
        End Property
        Public ReadOnly Property VinculoSocietario_csseh() As String
            Get
                Return "VinculoSocietario_csseh"
            End Get
        End Property
        Public ReadOnly Property Cap_csseh() As String
            Get
                Return "Cap_csseh"
            End Get
        End Property
        Public ReadOnly Property PorcCotaVotante_csseh() As String
            Get
                Return "PorcCotaVotante_csseh"
            End Get
        End Property
        Public ReadOnly Property TipoRelacionamentoSocietario_csseh() As String
            Get
                Return "TipoRelacionamentoSocietario_csseh"
            End Get
        End Property
        Public ReadOnly Property Obra_csseh() As String
            Get
                Return "Obra_csseh"
            End Get
        End Property
        Public ReadOnly Property CodPesRepLegal_csseh() As String
            Get
                Return "CodPesRepLegal_csseh"
            End Get
        End Property
        Public ReadOnly Property QualificacaoPesSped_csseh() As String
            Get
                Return "QualificacaoPesSped_csseh"
            End Get
        End Property
        Public ReadOnly Property ObraInsumo_csseh() As String
            Get
                Return "ObraInsumo_csseh"
            End Get
        End Property
        Public ReadOnly Property ItemProcesso_csseh() As String
            Get
                Return "ItemProcesso_csseh"
            End Get
        End Property
        Public ReadOnly Property InsumoPlanejado_csseh() As String
            Get
                Return "InsumoPlanejado_csseh"
            End Get
        End Property
        Public ReadOnly Property Produto_csseh() As String
            Get
                Return "Produto_csseh"
            End Get
        End Property
        Public ReadOnly Property Contrato_csseh() As String
            Get
                Return "Contrato_csseh"
            End Get
        End Property
        Public ReadOnly Property Item_csseh() As String
            Get
                Return "Item_csseh"
            End Get
        End Property
        Public ReadOnly Property Comp_csseh() As String
            Get
                ' This is the last of the nineteen COM-visible names. Comp_csseh also comes last
                ' in CreateParameters, so it is the final column of the generated INSERT.
                Return "Comp_csseh"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The .NET counterpart of the COM name class, hidden from COM. The WhereClause and
    ''' AggregateClause tear-offs read these constants, so a typo here changes the column named in
    ''' the conditions they build.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' A Const value is copied into the compiled code of every caller, so a change here reaches
        ''' other assemblies only after they are rebuilt.
        ''' </summary>
        Public Const Empresa_csseh As String = "Empresa_csseh"
        Public Const EmpresaSocia_csseh As String = "EmpresaSocia_csseh"
        Public Const NumHist_csseh As String = "NumHist_csseh"
        Public Const PorcCota_csseh As String = "PorcCota_csseh"
        Public Const ValCota_csseh As String = "ValCota_csseh"
        Public Const VinculoSocietario_csseh As String = "VinculoSocietario_csseh"
        Public Const Cap_csseh As String = "Cap_csseh"
        Public Const PorcCotaVotante_csseh As String = "PorcCotaVotante_csseh"
        Public Const TipoRelacionamentoSocietario_csseh As String = "TipoRelacionamentoSocietario_csseh"
        Public Const Obra_csseh As String = "Obra_csseh"
        Public Const CodPesRepLegal_csseh As String = "CodPesRepLegal_csseh"
        Public Const QualificacaoPesSped_csseh As String = "QualificacaoPesSped_csseh"
        Public Const ObraInsumo_csseh As String = "ObraInsumo_csseh"
        Public Const ItemProcesso_csseh As String = "ItemProcesso_csseh"
        Public Const InsumoPlanejado_csseh As String = "InsumoPlanejado_csseh"
        Public Const Produto_csseh As String = "Produto_csseh"
        Public Const Contrato_csseh As String = "Contrato_csseh"
        Public Const Item_csseh As String = "Item_csseh"
        Public Const Comp_csseh As String = "Comp_csseh"
    End Class

#End Region

#Region "   Public Properties "
    ''' <summary>
    ''' Typed access to the current row's Empresa_csseh. GetField receives the holder slot and the
    ''' column name and returns the Field that GetShort and SetShort work on. The Int16 type matches
    ''' the SmallInt parameter used when the row is written. Because the property is Overridable, a
    ''' subclass override also runs when s_Empresa_csseh or AddNew(info) assigns through Me.
    ''' </summary>
    Public Overridable Property Empresa_csseh As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_csseh, "Empresa_csseh"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_csseh, "Empresa_csseh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A key column. Together with Empresa_csseh and NumHist_csseh, it identifies the row for
    ''' LoadByPrimaryKey, GetDeleteCommand and both Delete methods. Changing it on a loaded row
    ''' changes one of the values used to find that row again.
    ''' </summary>
    Public Overridable Property EmpresaSocia_csseh As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaSocia_csseh, "EmpresaSocia_csseh"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaSocia_csseh, "EmpresaSocia_csseh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The third key column, read and written as Int32 through GetInteger and SetInteger to match
    ''' the Int parameter type.
    ''' </summary>
    Public Overridable Property NumHist_csseh As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumHist_csseh, "NumHist_csseh"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumHist_csseh, "NumHist_csseh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Read and written as Double. On the write side its parameter is the adDouble one created with
    ''' the numbers 18 and 15, which it shares with PorcCotaVotante_csseh. ValCota_csseh uses 18 and
    ''' 6 instead.
    ''' </summary>
    Public Overridable Property PorcCota_csseh As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcCota_csseh, "PorcCota_csseh"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcCota_csseh, "PorcCota_csseh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A Double column that GetInfoData and AddNew(info) treat as nullable. When the column is
    ''' NULL, the Info value is left at its default, and AddNew(info) turns a NULL in the Info back
    ''' into SetColumnNull.
    ''' </summary>
    Public Overridable Property ValCota_csseh As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.ValCota_csseh, "ValCota_csseh"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.ValCota_csseh, "ValCota_csseh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' An Int16 column. GetInfoData and AddNew(info) copy it without a NULL check, unlike
    ''' TipoRelacionamentoSocietario_csseh, which has the same type but is guarded in both.
    ''' </summary>
    Public Overridable Property VinculoSocietario_csseh As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.VinculoSocietario_csseh, "VinculoSocietario_csseh"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.VinculoSocietario_csseh, "VinculoSocietario_csseh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A text column written through a VarChar parameter of size 30. The other text columns use 5,
    ''' 10 or 20, so the length limits differ from column to column even though all of them are
    ''' exposed as String.
    ''' </summary>
    Public Overridable Property Cap_csseh As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Cap_csseh, "Cap_csseh"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Cap_csseh, "Cap_csseh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Another Double column bound with 18 and 15, like PorcCota_csseh. Unlike that column, it is
    ''' copied only when it is not NULL, in both GetInfoData and AddNew(info).
    ''' </summary>
    Public Overridable Property PorcCotaVotante_csseh As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcCotaVotante_csseh, "PorcCotaVotante_csseh"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PorcCotaVotante_csseh, "PorcCotaVotante_csseh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' An Int16 column bound as SmallInt. In GetInfoData and AddNew(info) it is one of the columns
    ''' whose NULL state is checked and carried across.
    ''' </summary>
    Public Overridable Property TipoRelacionamentoSocietario_csseh As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.TipoRelacionamentoSocietario_csseh, "TipoRelacionamentoSocietario_csseh"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.TipoRelacionamentoSocietario_csseh, "TipoRelacionamentoSocietario_csseh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Obra_csseh, QualificacaoPesSped_csseh and ObraInsumo_csseh all use VarChar parameters of
    ''' size 5.
    ''' </summary>
    Public Overridable Property Obra_csseh As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_csseh, "Obra_csseh"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_csseh, "Obra_csseh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' An Int32 column bound through an Int parameter, like Produto_csseh and Contrato_csseh. All
    ''' three are treated as nullable when values move between this entity and an Info object.
    ''' </summary>
    Public Overridable Property CodPesRepLegal_csseh As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodPesRepLegal_csseh, "CodPesRepLegal_csseh"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodPesRepLegal_csseh, "CodPesRepLegal_csseh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' A String column sized 5 in its parameter definition, copied between entity and Info only
    ''' when it is not NULL.
    ''' </summary>
    Public Overridable Property QualificacaoPesSped_csseh As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.QualificacaoPesSped_csseh, "QualificacaoPesSped_csseh"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.QualificacaoPesSped_csseh, "QualificacaoPesSped_csseh"), Value)
        End Set
    End Property

    Public Overridable Property ObraInsumo_csseh As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ObraInsumo_csseh, "ObraInsumo_csseh"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ObraInsumo_csseh, "ObraInsumo_csseh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' ItemProcesso_csseh and InsumoPlanejado_csseh are text columns whose parameters have size 10.
    ''' </summary>
    Public Overridable Property ItemProcesso_csseh As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ItemProcesso_csseh, "ItemProcesso_csseh"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ItemProcesso_csseh, "ItemProcesso_csseh"), Value)
        End Set
    End Property

    Public Overridable Property InsumoPlanejado_csseh As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.InsumoPlanejado_csseh, "InsumoPlanejado_csseh"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.InsumoPlanejado_csseh, "InsumoPlanejado_csseh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' An Int32 column. GetInteger and SetInteger do the conversion, and the parameter type is
    ''' SqlDbType.Int.
    ''' </summary>
    Public Overridable Property Produto_csseh As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Produto_csseh, "Produto_csseh"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Produto_csseh, "Produto_csseh"), Value)
        End Set
    End Property

    Public Overridable Property Contrato_csseh As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_csseh, "Contrato_csseh"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_csseh, "Contrato_csseh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Item_csseh and Comp_csseh are both text columns bound through VarChar parameters of size 20.
    ''' </summary>
    Public Overridable Property Item_csseh As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Item_csseh, "Item_csseh"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Item_csseh, "Item_csseh"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The last typed property. Its position matches the last parameter appended by
    ''' CreateParameters, and nothing in this class depends on the order of the property
    ''' declarations.
    ''' </summary>
    Public Overridable Property Comp_csseh As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Comp_csseh, "Comp_csseh"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Comp_csseh, "Comp_csseh"), Value)
        End Set
    End Property


#End Region

#Region "   String Properties "
    ''' <summary>
    ''' String twin of Empresa_csseh for callers that work with text. A NULL column reads as
    ''' String.Empty; otherwise GetShortAsString formats the stored value. Writing String.Empty
    ''' marks the column NULL, while any other text is converted by SetShortAsString and stored
    ''' through the typed property. For example, setting "3" stores 3, and reading back gives the
    ''' text that GetShortAsString makes from 3.
    ''' </summary>
    Public Overridable Property s_Empresa_csseh As String
        Get
            If Me.IsColumnNull("Empresa_csseh") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_csseh, "Empresa_csseh"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Visual Basic string equality treats Nothing as equal to String.Empty, so assigning
            ' Nothing also marks the column NULL.
            If String.Empty = Value Then
                Me.SetColumnNull("Empresa_csseh")
            Else
                ' The value is assigned through Me.Empresa_csseh rather than SetShort, so an
                ' override of the typed property in a subclass also runs for text input. What
                ' happens to text that is not a number is up to SetShortAsString in the base
                ' class.
                Me.Empresa_csseh = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for the second key column. Because empty text means NULL, this property can
    ''' leave a key column NULL, and the key lookups then have to cope with that.
    ''' </summary>
    Public Overridable Property s_EmpresaSocia_csseh As String
        Get
            If Me.IsColumnNull("EmpresaSocia_csseh") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaSocia_csseh, "EmpresaSocia_csseh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("EmpresaSocia_csseh")
            Else
                Me.EmpresaSocia_csseh = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for the Int32 key column. Setting "0" stores 0, while setting "" marks the
    ''' column NULL, so zero and NULL stay distinct on input even though both are written as text.
    ''' </summary>
    Public Overridable Property s_NumHist_csseh As String
        Get
            If Me.IsColumnNull("NumHist_csseh") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumHist_csseh, "NumHist_csseh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumHist_csseh")
            Else
                Me.NumHist_csseh = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Double column as text. GetDoubleAsString and SetDoubleAsString decide the number format,
    ''' so the decimal separator that reads back depends on those base methods, not on this class.
    ''' </summary>
    Public Overridable Property s_PorcCota_csseh As String
        Get
            If Me.IsColumnNull("PorcCota_csseh") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcCota_csseh, "PorcCota_csseh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcCota_csseh")
            Else
                Me.PorcCota_csseh = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same as s_PorcCota_csseh, for ValCota_csseh. A NULL reads as String.Empty, and GetInfoData
    ''' also leaves a NULL column at the Info default.
    ''' </summary>
    Public Overridable Property s_ValCota_csseh As String
        Get
            If Me.IsColumnNull("ValCota_csseh") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.ValCota_csseh, "ValCota_csseh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ValCota_csseh")
            Else
                Me.ValCota_csseh = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An Int16 column as text. Reading goes through GetShortAsString, and writing reaches SetShort
    ''' through the typed VinculoSocietario_csseh setter.
    ''' </summary>
    Public Overridable Property s_VinculoSocietario_csseh As String
        Get
            If Me.IsColumnNull("VinculoSocietario_csseh") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.VinculoSocietario_csseh, "VinculoSocietario_csseh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("VinculoSocietario_csseh")
            Else
                Me.VinculoSocietario_csseh = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For a text column the round trip has a gap. A NULL reads back as String.Empty, and writing
    ''' String.Empty produces NULL, so this property cannot store an empty text that is not NULL.
    ''' </summary>
    Public Overridable Property s_Cap_csseh As String
        Get
            If Me.IsColumnNull("Cap_csseh") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Cap_csseh, "Cap_csseh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Cap_csseh")
            Else
                ' SetStringAsString is applied even though the value is already text, which keeps
                ' every s_ setter on the same base conversion path.
                Me.Cap_csseh = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcCotaVotante_csseh As String
        Get
            If Me.IsColumnNull("PorcCotaVotante_csseh") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcCotaVotante_csseh, "PorcCotaVotante_csseh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("PorcCotaVotante_csseh")
            Else
                Me.PorcCotaVotante_csseh = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same Int16 pattern as s_VinculoSocietario_csseh. Here the NULL produced by empty text is
    ''' also carried by GetInfoData and AddNew(info).
    ''' </summary>
    Public Overridable Property s_TipoRelacionamentoSocietario_csseh As String
        Get
            If Me.IsColumnNull("TipoRelacionamentoSocietario_csseh") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.TipoRelacionamentoSocietario_csseh, "TipoRelacionamentoSocietario_csseh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoRelacionamentoSocietario_csseh")
            Else
                Me.TipoRelacionamentoSocietario_csseh = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text twin for Obra_csseh. Only String.Empty or Nothing produce NULL; a string of spaces is
    ''' passed on to SetStringAsString like any other text.
    ''' </summary>
    Public Overridable Property s_Obra_csseh As String
        Get
            If Me.IsColumnNull("Obra_csseh") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_csseh, "Obra_csseh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Obra_csseh")
            Else
                Me.Obra_csseh = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' CodPesRepLegal_csseh follows the Int32 text pattern. GetInfoData and AddNew(info) treat it
    ''' as nullable and copy it only when the column is not NULL.
    ''' </summary>
    Public Overridable Property s_CodPesRepLegal_csseh As String
        Get
            If Me.IsColumnNull("CodPesRepLegal_csseh") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodPesRepLegal_csseh, "CodPesRepLegal_csseh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("CodPesRepLegal_csseh")
            Else
                Me.CodPesRepLegal_csseh = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same text pattern for QualificacaoPesSped_csseh, whose parameter size is 5.
    ''' </summary>
    Public Overridable Property s_QualificacaoPesSped_csseh As String
        Get
            If Me.IsColumnNull("QualificacaoPesSped_csseh") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.QualificacaoPesSped_csseh, "QualificacaoPesSped_csseh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("QualificacaoPesSped_csseh")
            Else
                Me.QualificacaoPesSped_csseh = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The same text pattern for ObraInsumo_csseh. Reading and writing both check or set NULL by
    ''' the literal column name, which must match the ColumnNames constant.
    ''' </summary>
    Public Overridable Property s_ObraInsumo_csseh As String
        Get
            If Me.IsColumnNull("ObraInsumo_csseh") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ObraInsumo_csseh, "ObraInsumo_csseh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ObraInsumo_csseh")
            Else
                Me.ObraInsumo_csseh = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text twin for ItemProcesso_csseh, whose parameter size is 10.
    ''' </summary>
    Public Overridable Property s_ItemProcesso_csseh As String
        Get
            If Me.IsColumnNull("ItemProcesso_csseh") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ItemProcesso_csseh, "ItemProcesso_csseh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("ItemProcesso_csseh")
            Else
                Me.ItemProcesso_csseh = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text twin for InsumoPlanejado_csseh, also sized 10 on the parameter side.
    ''' </summary>
    Public Overridable Property s_InsumoPlanejado_csseh As String
        Get
            If Me.IsColumnNull("InsumoPlanejado_csseh") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.InsumoPlanejado_csseh, "InsumoPlanejado_csseh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("InsumoPlanejado_csseh")
            Else
                Me.InsumoPlanejado_csseh = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Produto_csseh and Contrato_csseh are Int32 columns with the same rule that empty text means
    ''' NULL.
    ''' </summary>
    Public Overridable Property s_Produto_csseh As String
        Get
            If Me.IsColumnNull("Produto_csseh") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Produto_csseh, "Produto_csseh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Produto_csseh")
            Else
                Me.Produto_csseh = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Contrato_csseh As String
        Get
            If Me.IsColumnNull("Contrato_csseh") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_csseh, "Contrato_csseh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Contrato_csseh")
            Else
                Me.Contrato_csseh = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text twin for Item_csseh, sized 20 on the parameter side.
    ''' </summary>
    Public Overridable Property s_Item_csseh As String
        Get
            If Me.IsColumnNull("Item_csseh") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Item_csseh, "Item_csseh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Item_csseh")
            Else
                Me.Item_csseh = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last of the string twins. A column added to the table needs a twin here, a typed
    ''' property, a Parameters entry and a CreateParameters line, because GetInsertCommand builds
    ''' its column list from CreateParameters alone.
    ''' </summary>
    Public Overridable Property s_Comp_csseh As String
        Get
            If Me.IsColumnNull("Comp_csseh") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Comp_csseh, "Comp_csseh"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Comp_csseh")
            Else
                Me.Comp_csseh = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "       Where Clause  "

    ''' <summary>
    ''' Builds equality conditions on this table's columns. Each column property returns one
    ''' WhereParameter, which is registered on the entity's Query the first time it is read and then
    ''' cached. Repeated reads such as Where.Empresa_csseh therefore refer to the same condition
    ''' until WhereClauseReset runs.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the owning entity so the tear-offs can reach its Query and QuerySource. The Where
        ''' property passes Me, so each entity has its own clause object.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and kept. A tear-off property registers a new condition on every
        ''' access, which is why the cached properties below go through it only when their slot is
        ''' empty.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Each tear-off property creates and registers a condition every time it is read. The
        ''' class reads the private _entity field of the enclosing WhereClause, which Visual Basic
        ''' allows for nested classes.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Reading this property twice adds two separate equality conditions on Empresa_csseh
            ''' to the Query. WhereClause.Empresa_csseh, by contrast, returns the cached condition.
            ''' </summary>
            Public ReadOnly Property Empresa_csseh() As WhereParameter
                Get
                    ' The condition pairs the column name constant with a Parameter from the
                    ' Parameters class and starts with the Equal operand. No value is set here.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_csseh, Parameters.Empresa_csseh, WhereParameter.Operand.Equal)
                    ' The condition is registered under QuerySource, which ties it to this table's
                    ' name, before it is returned. WhereParameter is a reference type, as the Is
                    ' Nothing checks below show, so later changes to the returned object affect
                    ' the instance the Query holds.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaSocia_csseh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaSocia_csseh, Parameters.EmpresaSocia_csseh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumHist_csseh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumHist_csseh, Parameters.NumHist_csseh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCota_csseh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcCota_csseh, Parameters.PorcCota_csseh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCota_csseh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValCota_csseh, Parameters.ValCota_csseh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VinculoSocietario_csseh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.VinculoSocietario_csseh, Parameters.VinculoSocietario_csseh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_csseh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_csseh, Parameters.Cap_csseh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCotaVotante_csseh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcCotaVotante_csseh, Parameters.PorcCotaVotante_csseh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoRelacionamentoSocietario_csseh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoRelacionamentoSocietario_csseh, Parameters.TipoRelacionamentoSocietario_csseh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_csseh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_csseh, Parameters.Obra_csseh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesRepLegal_csseh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesRepLegal_csseh, Parameters.CodPesRepLegal_csseh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QualificacaoPesSped_csseh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QualificacaoPesSped_csseh, Parameters.QualificacaoPesSped_csseh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraInsumo_csseh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraInsumo_csseh, Parameters.ObraInsumo_csseh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ItemProcesso_csseh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemProcesso_csseh, Parameters.ItemProcesso_csseh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InsumoPlanejado_csseh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.InsumoPlanejado_csseh, Parameters.InsumoPlanejado_csseh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Produto_csseh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Produto_csseh, Parameters.Produto_csseh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_csseh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_csseh, Parameters.Contrato_csseh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_csseh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_csseh, Parameters.Item_csseh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Comp_csseh is the last tear-off. All nineteen follow the same three steps, so a new
            ''' column needs another property of this shape, plus its cached counterpart and its
            ''' line in the reset.
            ''' </summary>
            Public ReadOnly Property Comp_csseh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Comp_csseh, Parameters.Comp_csseh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The WhereClause this tear-off serves, set once in the constructor.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Cached condition for Empresa_csseh. The first read goes through TearOff and registers
        ''' one condition, and later reads return that same object, so code can read
        ''' Where.Empresa_csseh several times while setting it up without adding duplicate
        ''' conditions.
        ''' </summary>
        Public ReadOnly Property Empresa_csseh() As WhereParameter
            Get
                If _Empresa_csseh_W Is Nothing Then
                    _Empresa_csseh_W = TearOff.Empresa_csseh
                End If
                Return _Empresa_csseh_W
            End Get
        End Property

        Public ReadOnly Property EmpresaSocia_csseh() As WhereParameter
            Get
                If _EmpresaSocia_csseh_W Is Nothing Then
                    _EmpresaSocia_csseh_W = TearOff.EmpresaSocia_csseh
                End If
                Return _EmpresaSocia_csseh_W
            End Get
        End Property

        ''' <summary>
        ''' Reading this together with Where.Empresa_csseh and Where.EmpresaSocia_csseh registers
        ''' conditions on all three key columns, the same columns that LoadByPrimaryKey uses.
        ''' </summary>
        Public ReadOnly Property NumHist_csseh() As WhereParameter
            Get
                If _NumHist_csseh_W Is Nothing Then
                    _NumHist_csseh_W = TearOff.NumHist_csseh
                End If
                Return _NumHist_csseh_W
            End Get
        End Property

        Public ReadOnly Property PorcCota_csseh() As WhereParameter
            Get
                If _PorcCota_csseh_W Is Nothing Then
                    _PorcCota_csseh_W = TearOff.PorcCota_csseh
                End If
                Return _PorcCota_csseh_W
            End Get
        End Property

        Public ReadOnly Property ValCota_csseh() As WhereParameter
            Get
                If _ValCota_csseh_W Is Nothing Then
                    _ValCota_csseh_W = TearOff.ValCota_csseh
                End If
                Return _ValCota_csseh_W
            End Get
        End Property

        Public ReadOnly Property VinculoSocietario_csseh() As WhereParameter
            Get
                If _VinculoSocietario_csseh_W Is Nothing Then
                    _VinculoSocietario_csseh_W = TearOff.VinculoSocietario_csseh
                End If
                Return _VinculoSocietario_csseh_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition for the text column Cap_csseh. Its Parameter carries VarChar size 30
        ''' from the Parameters class.
        ''' </summary>
        Public ReadOnly Property Cap_csseh() As WhereParameter
            Get
                If _Cap_csseh_W Is Nothing Then
                    _Cap_csseh_W = TearOff.Cap_csseh
                End If
                Return _Cap_csseh_W
            End Get
        End Property

        Public ReadOnly Property PorcCotaVotante_csseh() As WhereParameter
            Get
                If _PorcCotaVotante_csseh_W Is Nothing Then
                    _PorcCotaVotante_csseh_W = TearOff.PorcCotaVotante_csseh
                End If
                Return _PorcCotaVotante_csseh_W
            End Get
        End Property

        Public ReadOnly Property TipoRelacionamentoSocietario_csseh() As WhereParameter
            Get
                If _TipoRelacionamentoSocietario_csseh_W Is Nothing Then
                    _TipoRelacionamentoSocietario_csseh_W = TearOff.TipoRelacionamentoSocietario_csseh
                End If
                Return _TipoRelacionamentoSocietario_csseh_W
            End Get
        End Property

        Public ReadOnly Property Obra_csseh() As WhereParameter
            Get
                If _Obra_csseh_W Is Nothing Then
                    _Obra_csseh_W = TearOff.Obra_csseh
                End If
                Return _Obra_csseh_W
            End Get
        End Property

        Public ReadOnly Property CodPesRepLegal_csseh() As WhereParameter
            Get
                If _CodPesRepLegal_csseh_W Is Nothing Then
                    _CodPesRepLegal_csseh_W = TearOff.CodPesRepLegal_csseh
                End If
                Return _CodPesRepLegal_csseh_W
            End Get
        End Property

        Public ReadOnly Property QualificacaoPesSped_csseh() As WhereParameter
            Get
                If _QualificacaoPesSped_csseh_W Is Nothing Then
                    _QualificacaoPesSped_csseh_W = TearOff.QualificacaoPesSped_csseh
                End If
                Return _QualificacaoPesSped_csseh_W
            End Get
        End Property

        Public ReadOnly Property ObraInsumo_csseh() As WhereParameter
            Get
                If _ObraInsumo_csseh_W Is Nothing Then
                    _ObraInsumo_csseh_W = TearOff.ObraInsumo_csseh
                End If
                Return _ObraInsumo_csseh_W
            End Get
        End Property

        Public ReadOnly Property ItemProcesso_csseh() As WhereParameter
            Get
                If _ItemProcesso_csseh_W Is Nothing Then
                    _ItemProcesso_csseh_W = TearOff.ItemProcesso_csseh
                End If
                Return _ItemProcesso_csseh_W
            End Get
        End Property

        Public ReadOnly Property InsumoPlanejado_csseh() As WhereParameter
            Get
                If _InsumoPlanejado_csseh_W Is Nothing Then
                    _InsumoPlanejado_csseh_W = TearOff.InsumoPlanejado_csseh
                End If
                Return _InsumoPlanejado_csseh_W
            End Get
        End Property

        Public ReadOnly Property Produto_csseh() As WhereParameter
            Get
                If _Produto_csseh_W Is Nothing Then
                    _Produto_csseh_W = TearOff.Produto_csseh
                End If
                Return _Produto_csseh_W
            End Get
        End Property

        ''' <summary>
        ''' Cached condition for Contrato_csseh. Like all the others, it stays cached even after a
        ''' load, until WhereClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property Contrato_csseh() As WhereParameter
            Get
                If _Contrato_csseh_W Is Nothing Then
                    _Contrato_csseh_W = TearOff.Contrato_csseh
                End If
                Return _Contrato_csseh_W
            End Get
        End Property

        Public ReadOnly Property Item_csseh() As WhereParameter
            Get
                If _Item_csseh_W Is Nothing Then
                    _Item_csseh_W = TearOff.Item_csseh
                End If
                Return _Item_csseh_W
            End Get
        End Property

        Public ReadOnly Property Comp_csseh() As WhereParameter
            Get
                If _Comp_csseh_W Is Nothing Then
                    _Comp_csseh_W = TearOff.Comp_csseh
                End If
                Return _Comp_csseh_W
            End Get
        End Property

        ''' <summary>
        ''' Clears both the nineteen cached conditions and the conditions registered on the Query.
        ''' Clearing only the cache would register duplicates on the next read. Flushing only the
        ''' Query would leave cached objects that later reads return without registering them again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_csseh_W = Nothing
            _EmpresaSocia_csseh_W = Nothing
            _NumHist_csseh_W = Nothing
            _PorcCota_csseh_W = Nothing
            _ValCota_csseh_W = Nothing
            _VinculoSocietario_csseh_W = Nothing
            _Cap_csseh_W = Nothing
            _PorcCotaVotante_csseh_W = Nothing
            _TipoRelacionamentoSocietario_csseh_W = Nothing
            _Obra_csseh_W = Nothing
            _CodPesRepLegal_csseh_W = Nothing
            _QualificacaoPesSped_csseh_W = Nothing
            _ObraInsumo_csseh_W = Nothing
            _ItemProcesso_csseh_W = Nothing
            _InsumoPlanejado_csseh_W = Nothing
            _Produto_csseh_W = Nothing
            _Contrato_csseh_W = Nothing
            _Item_csseh_W = Nothing
            _Comp_csseh_W = Nothing
            ' The cache is cleared first and the Query flush comes last. The flush goes through
            ' _entity.Query, the same Query that the tear-offs registered on.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One cache slot per column, each Nothing at the start and after every reset. A Dim at
        ''' class level declares a Private field.
        ''' </summary>
        Dim _Empresa_csseh_W As WhereParameter = Nothing
        Dim _EmpresaSocia_csseh_W As WhereParameter = Nothing
        Dim _NumHist_csseh_W As WhereParameter = Nothing
        Dim _PorcCota_csseh_W As WhereParameter = Nothing
        Dim _ValCota_csseh_W As WhereParameter = Nothing
        Dim _VinculoSocietario_csseh_W As WhereParameter = Nothing
        Dim _Cap_csseh_W As WhereParameter = Nothing
        Dim _PorcCotaVotante_csseh_W As WhereParameter = Nothing
        Dim _TipoRelacionamentoSocietario_csseh_W As WhereParameter = Nothing
        Dim _Obra_csseh_W As WhereParameter = Nothing
        Dim _CodPesRepLegal_csseh_W As WhereParameter = Nothing
        Dim _QualificacaoPesSped_csseh_W As WhereParameter = Nothing
        Dim _ObraInsumo_csseh_W As WhereParameter = Nothing
        Dim _ItemProcesso_csseh_W As WhereParameter = Nothing
        Dim _InsumoPlanejado_csseh_W As WhereParameter = Nothing
        Dim _Produto_csseh_W As WhereParameter = Nothing
        Dim _Contrato_csseh_W As WhereParameter = Nothing
        Dim _Item_csseh_W As WhereParameter = Nothing
        Dim _Comp_csseh_W As WhereParameter = Nothing
        ''' <summary>
        ''' Typed as BusinessEntity rather than this class, so the clause uses only Query and
        ''' QuerySource from it.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created on first read and then reused, so conditions built through it last between calls on
    ''' the same entity until WhereClauseReset.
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

#Region "       Aggregate Clause  "

    ''' <summary>
    ''' Same structure as WhereClause, but for aggregate entries. A tear-off read creates an
    ''' AggregateParameter for a column and adds it to the Query, and the cached properties make
    ''' each column's entry appear once until AggregateClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_csseh() As AggregateParameter
                Get
                    ' Unlike the where tear-offs, the aggregate entry is added without
                    ' QuerySource; only the column name constant and the Parameter are given.
                    ' Reading a tear-off repeatedly adds one entry per read.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_csseh, Parameters.Empresa_csseh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaSocia_csseh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaSocia_csseh, Parameters.EmpresaSocia_csseh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumHist_csseh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumHist_csseh, Parameters.NumHist_csseh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCota_csseh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcCota_csseh, Parameters.PorcCota_csseh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Aggregate entry for ValCota_csseh. It uses the Double parameter defined with 18 and
            ''' 6, so the Parameter type matches the column's typed property.
            ''' </summary>
            Public ReadOnly Property ValCota_csseh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValCota_csseh, Parameters.ValCota_csseh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property VinculoSocietario_csseh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.VinculoSocietario_csseh, Parameters.VinculoSocietario_csseh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_csseh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cap_csseh, Parameters.Cap_csseh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcCotaVotante_csseh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcCotaVotante_csseh, Parameters.PorcCotaVotante_csseh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoRelacionamentoSocietario_csseh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoRelacionamentoSocietario_csseh, Parameters.TipoRelacionamentoSocietario_csseh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_csseh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_csseh, Parameters.Obra_csseh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesRepLegal_csseh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesRepLegal_csseh, Parameters.CodPesRepLegal_csseh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QualificacaoPesSped_csseh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QualificacaoPesSped_csseh, Parameters.QualificacaoPesSped_csseh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraInsumo_csseh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraInsumo_csseh, Parameters.ObraInsumo_csseh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ItemProcesso_csseh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemProcesso_csseh, Parameters.ItemProcesso_csseh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InsumoPlanejado_csseh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsumoPlanejado_csseh, Parameters.InsumoPlanejado_csseh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Produto_csseh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Produto_csseh, Parameters.Produto_csseh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_csseh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_csseh, Parameters.Contrato_csseh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_csseh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_csseh, Parameters.Item_csseh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Comp_csseh() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Comp_csseh, Parameters.Comp_csseh)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The AggregateClause whose _entity gives access to the Query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' The first read registers the entry through TearOff, and later reads return the same
        ''' object.
        ''' </summary>
        Public ReadOnly Property Empresa_csseh() As AggregateParameter
            Get
                If _Empresa_csseh_W Is Nothing Then
                    _Empresa_csseh_W = TearOff.Empresa_csseh
                End If
                Return _Empresa_csseh_W
            End Get
        End Property

        Public ReadOnly Property EmpresaSocia_csseh() As AggregateParameter
            Get
                If _EmpresaSocia_csseh_W Is Nothing Then
                    _EmpresaSocia_csseh_W = TearOff.EmpresaSocia_csseh
                End If
                Return _EmpresaSocia_csseh_W
            End Get
        End Property

        Public ReadOnly Property NumHist_csseh() As AggregateParameter
            Get
                If _NumHist_csseh_W Is Nothing Then
                    _NumHist_csseh_W = TearOff.NumHist_csseh
                End If
                Return _NumHist_csseh_W
            End Get
        End Property

        Public ReadOnly Property PorcCota_csseh() As AggregateParameter
            Get
                If _PorcCota_csseh_W Is Nothing Then
                    _PorcCota_csseh_W = TearOff.PorcCota_csseh
                End If
                Return _PorcCota_csseh_W
            End Get
        End Property

        Public ReadOnly Property ValCota_csseh() As AggregateParameter
            Get
                If _ValCota_csseh_W Is Nothing Then
                    _ValCota_csseh_W = TearOff.ValCota_csseh
                End If
                Return _ValCota_csseh_W
            End Get
        End Property

        Public ReadOnly Property VinculoSocietario_csseh() As AggregateParameter
            Get
                If _VinculoSocietario_csseh_W Is Nothing Then
                    _VinculoSocietario_csseh_W = TearOff.VinculoSocietario_csseh
                End If
                Return _VinculoSocietario_csseh_W
            End Get
        End Property

        Public ReadOnly Property Cap_csseh() As AggregateParameter
            Get
                If _Cap_csseh_W Is Nothing Then
                    _Cap_csseh_W = TearOff.Cap_csseh
                End If
                Return _Cap_csseh_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate entry for PorcCotaVotante_csseh, one of the Double columns.
        ''' </summary>
        Public ReadOnly Property PorcCotaVotante_csseh() As AggregateParameter
            Get
                If _PorcCotaVotante_csseh_W Is Nothing Then
                    _PorcCotaVotante_csseh_W = TearOff.PorcCotaVotante_csseh
                End If
                Return _PorcCotaVotante_csseh_W
            End Get
        End Property

        Public ReadOnly Property TipoRelacionamentoSocietario_csseh() As AggregateParameter
            Get
                If _TipoRelacionamentoSocietario_csseh_W Is Nothing Then
                    _TipoRelacionamentoSocietario_csseh_W = TearOff.TipoRelacionamentoSocietario_csseh
                End If
                Return _TipoRelacionamentoSocietario_csseh_W
            End Get
        End Property

        Public ReadOnly Property Obra_csseh() As AggregateParameter
            Get
                If _Obra_csseh_W Is Nothing Then
                    _Obra_csseh_W = TearOff.Obra_csseh
                End If
                Return _Obra_csseh_W
            End Get
        End Property

        Public ReadOnly Property CodPesRepLegal_csseh() As AggregateParameter
            Get
                If _CodPesRepLegal_csseh_W Is Nothing Then
                    _CodPesRepLegal_csseh_W = TearOff.CodPesRepLegal_csseh
                End If
                Return _CodPesRepLegal_csseh_W
            End Get
        End Property

        Public ReadOnly Property QualificacaoPesSped_csseh() As AggregateParameter
            Get
                If _QualificacaoPesSped_csseh_W Is Nothing Then
                    _QualificacaoPesSped_csseh_W = TearOff.QualificacaoPesSped_csseh
                End If
                Return _QualificacaoPesSped_csseh_W
            End Get
        End Property

        Public ReadOnly Property ObraInsumo_csseh() As AggregateParameter
            Get
                If _ObraInsumo_csseh_W Is Nothing Then
                    _ObraInsumo_csseh_W = TearOff.ObraInsumo_csseh
                End If
                Return _ObraInsumo_csseh_W
            End Get
        End Property

        Public ReadOnly Property ItemProcesso_csseh() As AggregateParameter
            Get
                If _ItemProcesso_csseh_W Is Nothing Then
                    _ItemProcesso_csseh_W = TearOff.ItemProcesso_csseh
                End If
                Return _ItemProcesso_csseh_W
            End Get
        End Property

        Public ReadOnly Property InsumoPlanejado_csseh() As AggregateParameter
            Get
                If _InsumoPlanejado_csseh_W Is Nothing Then
                    _InsumoPlanejado_csseh_W = TearOff.InsumoPlanejado_csseh
                End If
                Return _InsumoPlanejado_csseh_W
            End Get
        End Property

        Public ReadOnly Property Produto_csseh() As AggregateParameter
            Get
                If _Produto_csseh_W Is Nothing Then
                    _Produto_csseh_W = TearOff.Produto_csseh
                End If
                Return _Produto_csseh_W
            End Get
        End Property

        ''' <summary>
        ''' Cached aggregate entry for Contrato_csseh. It stays in place until AggregateClauseReset,
        ''' even if the Where conditions are reset.
        ''' </summary>
        Public ReadOnly Property Contrato_csseh() As AggregateParameter
            Get
                If _Contrato_csseh_W Is Nothing Then
                    _Contrato_csseh_W = TearOff.Contrato_csseh
                End If
                Return _Contrato_csseh_W
            End Get
        End Property

        Public ReadOnly Property Item_csseh() As AggregateParameter
            Get
                If _Item_csseh_W Is Nothing Then
                    _Item_csseh_W = TearOff.Item_csseh
                End If
                Return _Item_csseh_W
            End Get
        End Property

        Public ReadOnly Property Comp_csseh() As AggregateParameter
            Get
                If _Comp_csseh_W Is Nothing Then
                    _Comp_csseh_W = TearOff.Comp_csseh
                End If
                Return _Comp_csseh_W
            End Get
        End Property

        ''' <summary>
        ''' Mirrors WhereClauseReset. It empties every cached entry and then calls
        ''' FlushAggregateParameters on the Query, so the next read of any column registers a fresh
        ''' entry.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_csseh_W = Nothing
            _EmpresaSocia_csseh_W = Nothing
            _NumHist_csseh_W = Nothing
            _PorcCota_csseh_W = Nothing
            _ValCota_csseh_W = Nothing
            _VinculoSocietario_csseh_W = Nothing
            _Cap_csseh_W = Nothing
            _PorcCotaVotante_csseh_W = Nothing
            _TipoRelacionamentoSocietario_csseh_W = Nothing
            _Obra_csseh_W = Nothing
            _CodPesRepLegal_csseh_W = Nothing
            _QualificacaoPesSped_csseh_W = Nothing
            _ObraInsumo_csseh_W = Nothing
            _ItemProcesso_csseh_W = Nothing
            _InsumoPlanejado_csseh_W = Nothing
            _Produto_csseh_W = Nothing
            _Contrato_csseh_W = Nothing
            _Item_csseh_W = Nothing
            _Comp_csseh_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Dim _Empresa_csseh_W As AggregateParameter = Nothing
        Dim _EmpresaSocia_csseh_W As AggregateParameter = Nothing
        Dim _NumHist_csseh_W As AggregateParameter = Nothing
        Dim _PorcCota_csseh_W As AggregateParameter = Nothing
        Dim _ValCota_csseh_W As AggregateParameter = Nothing
        Dim _VinculoSocietario_csseh_W As AggregateParameter = Nothing
        Dim _Cap_csseh_W As AggregateParameter = Nothing
        Dim _PorcCotaVotante_csseh_W As AggregateParameter = Nothing
        Dim _TipoRelacionamentoSocietario_csseh_W As AggregateParameter = Nothing
        Dim _Obra_csseh_W As AggregateParameter = Nothing
        Dim _CodPesRepLegal_csseh_W As AggregateParameter = Nothing
        Dim _QualificacaoPesSped_csseh_W As AggregateParameter = Nothing
        Dim _ObraInsumo_csseh_W As AggregateParameter = Nothing
        Dim _ItemProcesso_csseh_W As AggregateParameter = Nothing
        Dim _InsumoPlanejado_csseh_W As AggregateParameter = Nothing
        Dim _Produto_csseh_W As AggregateParameter = Nothing
        Dim _Contrato_csseh_W As AggregateParameter = Nothing
        Dim _Item_csseh_W As AggregateParameter = Nothing
        Dim _Comp_csseh_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Lazily created and reused for this entity, like Where.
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
    ''' Builds the INSERT statement from the parameters that CreateParameters appends, so the column
    ''' list and the placeholders both come from one collection in one order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        'INSERT
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        ' Two builders grow in step: one collects bracketed column names, the other one question
        ' mark per parameter.
        Dim strTempFieldNames As StringBuilder = New StringBuilder
        Dim strTempParamNames As StringBuilder = New StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' CreateParameters appends nineteen parameters, so the loop below always runs and both
        ' builders end with a comma.
        CreateParameters(cmd)


        Dim p As UAUADODB.Parameter
        ' For each parameter, its name without the at sign becomes the column name. For example,
        ' the parameter @Empresa_csseh yields [Empresa_csseh], and the second builder gains one ?.
        For Each p In cmd.Parameters
            strTempFieldNames.Append("[")
            strTempFieldNames.Append(p.Name.Replace("@", ""))
            strTempFieldNames.Append("],")
            strTempParamNames.Append("?,")
        Next


        ' ToString(0, Length - 1) drops the final comma from each list. With nineteen parameters
        ' the text reads INSERT INTO [table] ([Empresa_csseh],...,[Comp_csseh]) VALUES (?,...,?),
        ' with nineteen question marks matched by position to cmd.Parameters. No values are
        ' assigned here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strTempFieldNames.ToString(0, strTempFieldNames.Length - 1), strTempParamNames.ToString(0, strTempParamNames.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same nineteen parameters as the insert and leaves the statement text to the base
    ''' GetSQLUpdate, which is handed the parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        'UPDATE
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' The parameters must be appended before this call, because GetSQLUpdate receives the
        ' filled collection.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' The DELETE binds only the three key columns. The parameters are appended first because
    ''' UAUADODBUtil.CriaDeclaracaoParametros is given the command holding them to produce the
    ''' leading text.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        'DELETE
        Dim sqlWherePrimaryKey As StringBuilder = New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()


        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText


        ' The append order is Empresa_csseh, EmpresaSocia_csseh, NumHist_csseh, the same order
        ' that LoadByPrimaryKey uses for its dictionary.
        cmd.Parameters.Append(_ContratoSocialSocioEmpresaHistorico.Parameters.Empresa_csseh)

        cmd.Parameters.Append(_ContratoSocialSocioEmpresaHistorico.Parameters.EmpresaSocia_csseh)

        cmd.Parameters.Append(_ContratoSocialSocioEmpresaHistorico.Parameters.NumHist_csseh)


        ' CommandText is replaced rather than appended to, so it starts with the helper's text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The condition after WHERE comes from the base GetWherePrimaryKey, the same call that
        ' LoadByPrimaryKey uses.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Shadows hides any CreateParameters in the base class, and because this one is Private, it is
    ''' the one the insert and update builders here call. The append order becomes the INSERT column
    ''' order; since names and placeholders are taken together, reordering changes the text but not
    ''' which value goes to which column.
    ''' </summary>
    Private Shadows Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(_ContratoSocialSocioEmpresaHistorico.Parameters.Empresa_csseh)

        cmd.Parameters.Append(_ContratoSocialSocioEmpresaHistorico.Parameters.EmpresaSocia_csseh)

        cmd.Parameters.Append(_ContratoSocialSocioEmpresaHistorico.Parameters.NumHist_csseh)

        cmd.Parameters.Append(_ContratoSocialSocioEmpresaHistorico.Parameters.PorcCota_csseh)

        cmd.Parameters.Append(_ContratoSocialSocioEmpresaHistorico.Parameters.ValCota_csseh)

        cmd.Parameters.Append(_ContratoSocialSocioEmpresaHistorico.Parameters.VinculoSocietario_csseh)

        cmd.Parameters.Append(_ContratoSocialSocioEmpresaHistorico.Parameters.Cap_csseh)

        cmd.Parameters.Append(_ContratoSocialSocioEmpresaHistorico.Parameters.PorcCotaVotante_csseh)

        cmd.Parameters.Append(_ContratoSocialSocioEmpresaHistorico.Parameters.TipoRelacionamentoSocietario_csseh)

        cmd.Parameters.Append(_ContratoSocialSocioEmpresaHistorico.Parameters.Obra_csseh)

        cmd.Parameters.Append(_ContratoSocialSocioEmpresaHistorico.Parameters.CodPesRepLegal_csseh)

        cmd.Parameters.Append(_ContratoSocialSocioEmpresaHistorico.Parameters.QualificacaoPesSped_csseh)

        cmd.Parameters.Append(_ContratoSocialSocioEmpresaHistorico.Parameters.ObraInsumo_csseh)

        cmd.Parameters.Append(_ContratoSocialSocioEmpresaHistorico.Parameters.ItemProcesso_csseh)

        cmd.Parameters.Append(_ContratoSocialSocioEmpresaHistorico.Parameters.InsumoPlanejado_csseh)

        cmd.Parameters.Append(_ContratoSocialSocioEmpresaHistorico.Parameters.Produto_csseh)

        cmd.Parameters.Append(_ContratoSocialSocioEmpresaHistorico.Parameters.Contrato_csseh)

        cmd.Parameters.Append(_ContratoSocialSocioEmpresaHistorico.Parameters.Item_csseh)

        cmd.Parameters.Append(_ContratoSocialSocioEmpresaHistorico.Parameters.Comp_csseh)

    End Sub

    ''' <summary>
    ''' The key columns reported to the base class, in the order EmpresaSocia_csseh, Empresa_csseh,
    ''' NumHist_csseh. The same three names appear in LoadByPrimaryKey, GetDeleteCommand and Delete,
    ''' so a change to the key must touch all of them.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"EmpresaSocia_csseh", "Empresa_csseh", "NumHist_csseh"}
    End Function

    ''' <summary>
    ''' Moves the cursor to the row at zero-based Index by rewinding and stepping forward. Each call
    ''' starts again from the first row, so the number of steps grows with Index.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An index at or past RowCount moves the cursor to the last row. For example, with
        ' RowCount = 3 and Index = 5, there is one Rewind followed by two MoveNext calls.
        ' With RowCount = 0 and Index = 0, this branch runs and the loop body never executes.
        If Index >= Me.RowCount Then
            Me.Rewind()

            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            ' Index 0 and any negative index both leave the cursor on the first row.
            If Index <= 0 Then

                Me.Rewind()

            Else
                ' Otherwise the cursor starts from the first row and steps forward Index times.
                ' For example, Index = 2 with RowCount = 5 gives one Rewind and then two MoveNext
                ' calls, ending on the third row.
                Me.Rewind()
                For i As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next

            End If
        End If
    End Sub

#Region "       Join Clause  "

    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list. The condition objects live in the
    ''' JoinParameter's dictionary, and this wrapper only caches references to them, so a new
    ''' JoinClause over the same JoinParameter finds the same conditions by key.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Changes made through this wrapper go to the JoinParameter given here.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Lazily built over the same JoinParameter. Unlike the where tear-offs, its properties
        ''' look for an existing condition first, so repeated reads do not add duplicates.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Passes a column name to the JoinParameter's list of result columns from the joined
        ''' table; ClearResultColumn empties that list.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the shared dictionary and every cached reference, so no cached property keeps
        ''' returning a condition that has left the dictionary. It is Protected, so only a subclass
        ''' of JoinClause can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_csseh_J = Nothing
            _EmpresaSocia_csseh_J = Nothing
            _NumHist_csseh_J = Nothing
            _PorcCota_csseh_J = Nothing
            _ValCota_csseh_J = Nothing
            _VinculoSocietario_csseh_J = Nothing
            _Cap_csseh_J = Nothing
            _PorcCotaVotante_csseh_J = Nothing
            _TipoRelacionamentoSocietario_csseh_J = Nothing
            _Obra_csseh_J = Nothing
            _CodPesRepLegal_csseh_J = Nothing
            _QualificacaoPesSped_csseh_J = Nothing
            _ObraInsumo_csseh_J = Nothing
            _ItemProcesso_csseh_J = Nothing
            _InsumoPlanejado_csseh_J = Nothing
            _Produto_csseh_J = Nothing
            _Contrato_csseh_J = Nothing
            _Item_csseh_J = Nothing
            _Comp_csseh_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' When the key is found, the stored condition is returned as it is and the Operand
            ' argument is not applied. A second call for the same column with a different operand
            ' therefore leaves the first condition's operand unchanged.
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = _joinparameter.JoinConditions(columnName)
            Else
                ' A new condition starts with an empty value and the given operand. It is
                ' added to the JoinParameter's dictionary, so it persists after this
                ' JoinClause object is gone.
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condition)
            End If
            Return condition
        End Function

#Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Find-or-create access to conditions keyed by the bare column name. Each new condition
        ''' starts with an empty value, the Equal operand, and the table name
        ''' ContratoSocialSocioEmpresaHistorico as its last constructor argument.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_csseh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    ' Keys here are unqualified, so they share a dictionary slot with
                    ' AddJoinCondition called with FromJoinClause set to Nothing for the same
                    ' column.
                    If _clause.JoinConditions.ContainsKey("Empresa_csseh") Then
                        condition = _clause.JoinConditions("Empresa_csseh")
                    Else
                        ' The table name here is a literal, separate from QuerySource, and the two
                        ' have to be kept equal by hand.
                        condition = New JoinCondition("Empresa_csseh", Parameters.Empresa_csseh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresaHistorico")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property EmpresaSocia_csseh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("EmpresaSocia_csseh") Then
                        condition = _clause.JoinConditions("EmpresaSocia_csseh")
                    Else
                        condition = New JoinCondition("EmpresaSocia_csseh", Parameters.EmpresaSocia_csseh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresaHistorico")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            ''' <summary>
            ''' Join condition for the Int32 key column NumHist_csseh, keyed by its bare name like
            ''' the others.
            ''' </summary>
            Public ReadOnly Property NumHist_csseh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("NumHist_csseh") Then
                        condition = _clause.JoinConditions("NumHist_csseh")
                    Else
                        condition = New JoinCondition("NumHist_csseh", Parameters.NumHist_csseh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresaHistorico")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property PorcCota_csseh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("PorcCota_csseh") Then
                        condition = _clause.JoinConditions("PorcCota_csseh")
                    Else
                        condition = New JoinCondition("PorcCota_csseh", Parameters.PorcCota_csseh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresaHistorico")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property ValCota_csseh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ValCota_csseh") Then
                        condition = _clause.JoinConditions("ValCota_csseh")
                    Else
                        condition = New JoinCondition("ValCota_csseh", Parameters.ValCota_csseh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresaHistorico")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property VinculoSocietario_csseh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("VinculoSocietario_csseh") Then
                        condition = _clause.JoinConditions("VinculoSocietario_csseh")
                    Else
                        condition = New JoinCondition("VinculoSocietario_csseh", Parameters.VinculoSocietario_csseh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresaHistorico")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Cap_csseh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Cap_csseh") Then
                        condition = _clause.JoinConditions("Cap_csseh")
                    Else
                        condition = New JoinCondition("Cap_csseh", Parameters.Cap_csseh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresaHistorico")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property PorcCotaVotante_csseh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("PorcCotaVotante_csseh") Then
                        condition = _clause.JoinConditions("PorcCotaVotante_csseh")
                    Else
                        condition = New JoinCondition("PorcCotaVotante_csseh", Parameters.PorcCotaVotante_csseh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresaHistorico")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            ''' <summary>
            ''' Join condition for TipoRelacionamentoSocietario_csseh. The dictionary key is the
            ''' full column name, which must match the name AddJoinCondition derives from
            ''' Parameters.TipoRelacionamentoSocietario_csseh.
            ''' </summary>
            Public ReadOnly Property TipoRelacionamentoSocietario_csseh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("TipoRelacionamentoSocietario_csseh") Then
                        condition = _clause.JoinConditions("TipoRelacionamentoSocietario_csseh")
                    Else
                        condition = New JoinCondition("TipoRelacionamentoSocietario_csseh", Parameters.TipoRelacionamentoSocietario_csseh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresaHistorico")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Obra_csseh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Obra_csseh") Then
                        condition = _clause.JoinConditions("Obra_csseh")
                    Else
                        condition = New JoinCondition("Obra_csseh", Parameters.Obra_csseh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresaHistorico")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property CodPesRepLegal_csseh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("CodPesRepLegal_csseh") Then
                        condition = _clause.JoinConditions("CodPesRepLegal_csseh")
                    Else
                        condition = New JoinCondition("CodPesRepLegal_csseh", Parameters.CodPesRepLegal_csseh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresaHistorico")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property QualificacaoPesSped_csseh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("QualificacaoPesSped_csseh") Then
                        condition = _clause.JoinConditions("QualificacaoPesSped_csseh")
                    Else
                        condition = New JoinCondition("QualificacaoPesSped_csseh", Parameters.QualificacaoPesSped_csseh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresaHistorico")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property ObraInsumo_csseh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ObraInsumo_csseh") Then
                        condition = _clause.JoinConditions("ObraInsumo_csseh")
                    Else
                        condition = New JoinCondition("ObraInsumo_csseh", Parameters.ObraInsumo_csseh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresaHistorico")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property ItemProcesso_csseh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("ItemProcesso_csseh") Then
                        condition = _clause.JoinConditions("ItemProcesso_csseh")
                    Else
                        condition = New JoinCondition("ItemProcesso_csseh", Parameters.ItemProcesso_csseh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresaHistorico")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property InsumoPlanejado_csseh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("InsumoPlanejado_csseh") Then
                        condition = _clause.JoinConditions("InsumoPlanejado_csseh")
                    Else
                        condition = New JoinCondition("InsumoPlanejado_csseh", Parameters.InsumoPlanejado_csseh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresaHistorico")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Produto_csseh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Produto_csseh") Then
                        condition = _clause.JoinConditions("Produto_csseh")
                    Else
                        condition = New JoinCondition("Produto_csseh", Parameters.Produto_csseh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresaHistorico")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Contrato_csseh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Contrato_csseh") Then
                        condition = _clause.JoinConditions("Contrato_csseh")
                    Else
                        condition = New JoinCondition("Contrato_csseh", Parameters.Contrato_csseh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresaHistorico")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Item_csseh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Item_csseh") Then
                        condition = _clause.JoinConditions("Item_csseh")
                    Else
                        condition = New JoinCondition("Item_csseh", Parameters.Item_csseh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresaHistorico")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property

            Public ReadOnly Property Comp_csseh() As JoinCondition
                Get
                    Dim condition As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Comp_csseh") Then
                        condition = _clause.JoinConditions("Comp_csseh")
                    Else
                        condition = New JoinCondition("Comp_csseh", Parameters.Comp_csseh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialSocioEmpresaHistorico")
                        _clause.AddJoinCondition(condition)
                    End If
                    Return condition
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter whose dictionary holds the conditions; it is named _clause but
            ''' typed JoinParameter.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy builds a new JoinClause on every indexer
        ''' read, so this cache lasts only while the caller keeps that object, but the condition
        ''' itself stays in the JoinParameter.
        ''' </summary>
        Public ReadOnly Property Empresa_csseh() As JoinCondition
            Get
                If _Empresa_csseh_J Is Nothing Then
                    _Empresa_csseh_J = TearOff.Empresa_csseh
                End If
                Return _Empresa_csseh_J
            End Get
        End Property

        Public ReadOnly Property EmpresaSocia_csseh() As JoinCondition
            Get
                If _EmpresaSocia_csseh_J Is Nothing Then
                    _EmpresaSocia_csseh_J = TearOff.EmpresaSocia_csseh
                End If
                Return _EmpresaSocia_csseh_J
            End Get
        End Property

        Public ReadOnly Property NumHist_csseh() As JoinCondition
            Get
                If _NumHist_csseh_J Is Nothing Then
                    _NumHist_csseh_J = TearOff.NumHist_csseh
                End If
                Return _NumHist_csseh_J
            End Get
        End Property

        Public ReadOnly Property PorcCota_csseh() As JoinCondition
            Get
                If _PorcCota_csseh_J Is Nothing Then
                    _PorcCota_csseh_J = TearOff.PorcCota_csseh
                End If
                Return _PorcCota_csseh_J
            End Get
        End Property

        Public ReadOnly Property ValCota_csseh() As JoinCondition
            Get
                If _ValCota_csseh_J Is Nothing Then
                    _ValCota_csseh_J = TearOff.ValCota_csseh
                End If
                Return _ValCota_csseh_J
            End Get
        End Property

        Public ReadOnly Property VinculoSocietario_csseh() As JoinCondition
            Get
                If _VinculoSocietario_csseh_J Is Nothing Then
                    _VinculoSocietario_csseh_J = TearOff.VinculoSocietario_csseh
                End If
                Return _VinculoSocietario_csseh_J
            End Get
        End Property

        Public ReadOnly Property Cap_csseh() As JoinCondition
            Get
                If _Cap_csseh_J Is Nothing Then
                    _Cap_csseh_J = TearOff.Cap_csseh
                End If
                Return _Cap_csseh_J
            End Get
        End Property

        Public ReadOnly Property PorcCotaVotante_csseh() As JoinCondition
            Get
                If _PorcCotaVotante_csseh_J Is Nothing Then
                    _PorcCotaVotante_csseh_J = TearOff.PorcCotaVotante_csseh
                End If
                Return _PorcCotaVotante_csseh_J
            End Get
        End Property

        Public ReadOnly Property TipoRelacionamentoSocietario_csseh() As JoinCondition
            Get
                If _TipoRelacionamentoSocietario_csseh_J Is Nothing Then
                    _TipoRelacionamentoSocietario_csseh_J = TearOff.TipoRelacionamentoSocietario_csseh
                End If
                Return _TipoRelacionamentoSocietario_csseh_J
            End Get
        End Property

        Public ReadOnly Property Obra_csseh() As JoinCondition
            Get
                If _Obra_csseh_J Is Nothing Then
                    _Obra_csseh_J = TearOff.Obra_csseh
                End If
                Return _Obra_csseh_J
            End Get
        End Property

        Public ReadOnly Property CodPesRepLegal_csseh() As JoinCondition
            Get
                If _CodPesRepLegal_csseh_J Is Nothing Then
                    _CodPesRepLegal_csseh_J = TearOff.CodPesRepLegal_csseh
                End If
                Return _CodPesRepLegal_csseh_J
            End Get
        End Property

        Public ReadOnly Property QualificacaoPesSped_csseh() As JoinCondition
            Get
                If _QualificacaoPesSped_csseh_J Is Nothing Then
                    _QualificacaoPesSped_csseh_J = TearOff.QualificacaoPesSped_csseh
                End If
                Return _QualificacaoPesSped_csseh_J
            End Get
        End Property

        Public ReadOnly Property ObraInsumo_csseh() As JoinCondition
            Get
                If _ObraInsumo_csseh_J Is Nothing Then
                    _ObraInsumo_csseh_J = TearOff.ObraInsumo_csseh
                End If
                Return _ObraInsumo_csseh_J
            End Get
        End Property

        Public ReadOnly Property ItemProcesso_csseh() As JoinCondition
            Get
                If _ItemProcesso_csseh_J Is Nothing Then
                    _ItemProcesso_csseh_J = TearOff.ItemProcesso_csseh
                End If
                Return _ItemProcesso_csseh_J
            End Get
        End Property

        Public ReadOnly Property InsumoPlanejado_csseh() As JoinCondition
            Get
                If _InsumoPlanejado_csseh_J Is Nothing Then
                    _InsumoPlanejado_csseh_J = TearOff.InsumoPlanejado_csseh
                End If
                Return _InsumoPlanejado_csseh_J
            End Get
        End Property

        Public ReadOnly Property Produto_csseh() As JoinCondition
            Get
                If _Produto_csseh_J Is Nothing Then
                    _Produto_csseh_J = TearOff.Produto_csseh
                End If
                Return _Produto_csseh_J
            End Get
        End Property

        Public ReadOnly Property Contrato_csseh() As JoinCondition
            Get
                If _Contrato_csseh_J Is Nothing Then
                    _Contrato_csseh_J = TearOff.Contrato_csseh
                End If
                Return _Contrato_csseh_J
            End Get
        End Property

        Public ReadOnly Property Item_csseh() As JoinCondition
            Get
                If _Item_csseh_J Is Nothing Then
                    _Item_csseh_J = TearOff.Item_csseh
                End If
                Return _Item_csseh_J
            End Get
        End Property

        ''' <summary>
        ''' The last cached join condition. A new JoinClause created for the same alias returns the
        ''' same condition, because TearOff finds it in the dictionary.
        ''' </summary>
        Public ReadOnly Property Comp_csseh() As JoinCondition
            Get
                If _Comp_csseh_J Is Nothing Then
                    _Comp_csseh_J = TearOff.Comp_csseh
                End If
                Return _Comp_csseh_J
            End Get
        End Property

        ''' <summary>
        ''' All the cached join conditions start out empty, and ClearJoinConditions sets them
        ''' back to Nothing. Otherwise they last as long as this JoinClause object.
        ''' </summary>
        Dim _Empresa_csseh_J As JoinCondition = Nothing
        Dim _EmpresaSocia_csseh_J As JoinCondition = Nothing
        Dim _NumHist_csseh_J As JoinCondition = Nothing
        Dim _PorcCota_csseh_J As JoinCondition = Nothing
        Dim _ValCota_csseh_J As JoinCondition = Nothing
        Dim _VinculoSocietario_csseh_J As JoinCondition = Nothing
        Dim _Cap_csseh_J As JoinCondition = Nothing
        Dim _PorcCotaVotante_csseh_J As JoinCondition = Nothing
        Dim _TipoRelacionamentoSocietario_csseh_J As JoinCondition = Nothing
        Dim _Obra_csseh_J As JoinCondition = Nothing
        Dim _CodPesRepLegal_csseh_J As JoinCondition = Nothing
        Dim _QualificacaoPesSped_csseh_J As JoinCondition = Nothing
        Dim _ObraInsumo_csseh_J As JoinCondition = Nothing
        Dim _ItemProcesso_csseh_J As JoinCondition = Nothing
        Dim _InsumoPlanejado_csseh_J As JoinCondition = Nothing
        Dim _Produto_csseh_J As JoinCondition = Nothing
        Dim _Contrato_csseh_J As JoinCondition = Nothing
        Dim _Item_csseh_J As JoinCondition = Nothing
        Dim _Comp_csseh_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' The join list exposed by the Joins property and handed to the Query on its first read. It
    ''' extends ListJoinsParameter with a by-alias indexer that wraps entries in JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list, so callers must check the result
        ''' before using it. Each successful read builds a new JoinClause around the entry stored
        ''' under that alias, so two reads give two different wrappers.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Created once per entity and passed to Query.SetJoins in the same step, so SetJoins runs only
    ''' on the first read.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property
    Private _joins As JoinsProxy = Nothing
#End Region

    ''' <summary>
    ''' Parameter definitions for every column, each named with an at sign followed by the column
    ''' name. GetInsertCommand and AddJoinCondition remove that at sign to get column names, so each
    ''' name must be exactly the at sign plus the column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        Public Shared ReadOnly Property Empresa_csseh As Parameter
            Get
                ' Each read calls CriaADODBAParameter again, and nothing is stored in this class.
                ' Size 0 is passed for the integer columns.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_csseh", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaSocia_csseh As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaSocia_csseh", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumHist_csseh As Parameter
            Get
                ' Int32 columns such as NumHist_csseh use SqlDbType.Int, and Int16 columns use
                ' SmallInt.
                Return UAUADODBUtil.CriaADODBAParameter("@NumHist_csseh", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PorcCota_csseh As Parameter
            Get
                ' The Double columns use an overload that takes an ADO DataTypeEnum and two
                ' numbers. PorcCota_csseh and PorcCotaVotante_csseh pass 18 and 15, and
                ' ValCota_csseh passes 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@PorcCota_csseh", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property ValCota_csseh As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValCota_csseh", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property VinculoSocietario_csseh As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@VinculoSocietario_csseh", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Cap_csseh As Parameter
            Get
                ' Each text column passes its VarChar size: 30 here, 5 for the Obra,
                ' QualificacaoPesSped and ObraInsumo columns, 10 for ItemProcesso and
                ' InsumoPlanejado, and 20 for Item and Comp.
                Return UAUADODBUtil.CriaADODBAParameter("@Cap_csseh", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property PorcCotaVotante_csseh As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PorcCotaVotante_csseh", DataTypeEnum.adDouble, 18, 15)
            End Get
        End Property

        Public Shared ReadOnly Property TipoRelacionamentoSocietario_csseh As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoRelacionamentoSocietario_csseh", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_csseh As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_csseh", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodPesRepLegal_csseh As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPesRepLegal_csseh", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QualificacaoPesSped_csseh As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@QualificacaoPesSped_csseh", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ObraInsumo_csseh As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraInsumo_csseh", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ItemProcesso_csseh As Parameter
            Get
                ' Size 10, shared with InsumoPlanejado_csseh.
                Return UAUADODBUtil.CriaADODBAParameter("@ItemProcesso_csseh", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property InsumoPlanejado_csseh As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InsumoPlanejado_csseh", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Produto_csseh As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Produto_csseh", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_csseh As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_csseh", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Item_csseh As Parameter
            Get
                ' Size 20, shared with Comp_csseh, the last parameter in the class.
                Return UAUADODBUtil.CriaADODBAParameter("@Item_csseh", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Comp_csseh As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Comp_csseh", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

    End Class
#Region "Customizações"

#Region "   GET INFO DATA "


    ''' <summary>
    ''' Copies the current row into a new Info object for callers that work with plain values. Five
    ''' columns, the three keys plus PorcCota_csseh and VinculoSocietario_csseh, are copied without
    ''' a NULL check. Every other column is copied only when it is not NULL.
    ''' </summary>
    Public Function GetInfoData() As ContratoSocialSocioEmpresaHistoricoInfo
        Dim objContratoSocialSocioEmpresaHistoricoInfo As New ContratoSocialSocioEmpresaHistoricoInfo()
        ' EOF or BOF means the recordset has no current row. In that case an Info object
        ' holding only its default values is returned, and no property of this entity is read.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

            ' The key values and PorcCota_csseh are read directly. What the typed getters return
            ' for a NULL in these columns depends on the base GetShort, GetInteger and GetDouble.
            objContratoSocialSocioEmpresaHistoricoInfo.Empresa_csseh = Me.Empresa_csseh
            objContratoSocialSocioEmpresaHistoricoInfo.EmpresaSocia_csseh = Me.EmpresaSocia_csseh
            objContratoSocialSocioEmpresaHistoricoInfo.NumHist_csseh = Me.NumHist_csseh
            objContratoSocialSocioEmpresaHistoricoInfo.PorcCota_csseh = Me.PorcCota_csseh


            ' For a NULL column the Info property is left at its default.
            If Not Me.IsColumnNull("ValCota_csseh") Then
                objContratoSocialSocioEmpresaHistoricoInfo.ValCota_csseh = Me.ValCota_csseh
            End If


            ' VinculoSocietario_csseh is also read without a NULL check, unlike the guarded
            ' columns around it.
            objContratoSocialSocioEmpresaHistoricoInfo.VinculoSocietario_csseh = Me.VinculoSocietario_csseh
            ' Each remaining guard uses the literal column name, which must match the ColumnNames
            ' constant for that column.
            If Not Me.IsColumnNull("Cap_csseh") Then
                objContratoSocialSocioEmpresaHistoricoInfo.Cap_csseh = Me.Cap_csseh
            End If


            If Not Me.IsColumnNull("PorcCotaVotante_csseh") Then
                objContratoSocialSocioEmpresaHistoricoInfo.PorcCotaVotante_csseh = Me.PorcCotaVotante_csseh
            End If


            If Not Me.IsColumnNull("TipoRelacionamentoSocietario_csseh") Then
                objContratoSocialSocioEmpresaHistoricoInfo.TipoRelacionamentoSocietario_csseh = Me.TipoRelacionamentoSocietario_csseh
            End If


            If Not Me.IsColumnNull("Obra_csseh") Then
                objContratoSocialSocioEmpresaHistoricoInfo.Obra_csseh = Me.Obra_csseh
            End If


            If Not Me.IsColumnNull("CodPesRepLegal_csseh") Then
                objContratoSocialSocioEmpresaHistoricoInfo.CodPesRepLegal_csseh = Me.CodPesRepLegal_csseh
            End If


            If Not Me.IsColumnNull("QualificacaoPesSped_csseh") Then
                objContratoSocialSocioEmpresaHistoricoInfo.QualificacaoPesSped_csseh = Me.QualificacaoPesSped_csseh
            End If


            If Not Me.IsColumnNull("ObraInsumo_csseh") Then
                objContratoSocialSocioEmpresaHistoricoInfo.ObraInsumo_csseh = Me.ObraInsumo_csseh
            End If


            If Not Me.IsColumnNull("ItemProcesso_csseh") Then
                objContratoSocialSocioEmpresaHistoricoInfo.ItemProcesso_csseh = Me.ItemProcesso_csseh
            End If


            If Not Me.IsColumnNull("InsumoPlanejado_csseh") Then
                objContratoSocialSocioEmpresaHistoricoInfo.InsumoPlanejado_csseh = Me.InsumoPlanejado_csseh
            End If


            If Not Me.IsColumnNull("Produto_csseh") Then
                objContratoSocialSocioEmpresaHistoricoInfo.Produto_csseh = Me.Produto_csseh
            End If


            If Not Me.IsColumnNull("Contrato_csseh") Then
                objContratoSocialSocioEmpresaHistoricoInfo.Contrato_csseh = Me.Contrato_csseh
            End If


            If Not Me.IsColumnNull("Item_csseh") Then
                objContratoSocialSocioEmpresaHistoricoInfo.Item_csseh = Me.Item_csseh
            End If


            If Not Me.IsColumnNull("Comp_csseh") Then
                objContratoSocialSocioEmpresaHistoricoInfo.Comp_csseh = Me.Comp_csseh
            End If


        End If
        ' When the view was at EOF or BOF, this is the object created at the start, untouched.
        Return objContratoSocialSocioEmpresaHistoricoInfo
    End Function


#End Region

#Region "   Validações "

    ''' <summary>
    ''' The validation entry point used by AddNew(info), Insert and Alter. It passes the Info on to
    ''' ValidaDadosNotNull.
    ''' </summary>
    Private Sub ValidaDados(ByVal objContratoSocialSocioEmpresaHistoricoInfo As ContratoSocialSocioEmpresaHistoricoInfo)
        Try

            ValidaDadosNotNull(objContratoSocialSocioEmpresaHistoricoInfo)
        Catch ex As System.Exception
            ' A bare Throw rethrows the caught exception with its original stack trace, so the Try
            ' block adds no handling of its own.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Both Delete overloads call this with the three key values before anything is removed. The
    ''' keyed overload reaches it twice: once directly and once through Delete(info).
    ''' </summary>
    Private Sub ValidaDELETE(ByVal EmpresaSocia_csseh As Int16, ByVal Empresa_csseh As Int16, ByVal NumHist_csseh As Int32)
    End Sub

    ''' <summary>
    ''' Raises ExceptionValoresInvalidos when listaCamposNulos is not empty, with an empty string as
    ''' the first argument and the list as the second.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objContratoSocialSocioEmpresaHistoricoInfo As ContratoSocialSocioEmpresaHistoricoInfo)
        Dim listaCamposNulos As String = ""
        Try

            If (listaCamposNulos <> "") Then
                Throw New ExceptionValoresInvalidos("", listaCamposNulos)
            End If
        Catch ex As System.Exception
            Throw
        End Try


    End Sub

#End Region

#Region "   AddNew "


    ''' <summary>
    ''' Puts the Info values into a row of the loaded recordset. If rows are loaded, it first
    ''' searches by key: when the search leaves the view on a row, that row is overwritten;
    ''' otherwise a new row is added. With no rows loaded, a new row is added directly.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objContratoSocialSocioEmpresaHistoricoInfo As ContratoSocialSocioEmpresaHistoricoInfo)
        Try
            ' Validation runs before the recordset is touched, so an Info that fails validation
            ' leaves the rows and the position as they were.
            ValidaDados(objContratoSocialSocioEmpresaHistoricoInfo)
            ' With RowCount = 0 there is nothing to search, so the else branch adds a new row
            ' straight away.
            If Not (Me.RowCount = 0) Then
                FindByPrimaryKey(objContratoSocialSocioEmpresaHistoricoInfo)
                ' EOF after the search means no loaded row has the key, so a new row is added.
                ' When EOF is false, no row is added, and the assignments below change the row the
                ' search stopped on.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Five values are assigned unconditionally: the three keys, PorcCota_csseh and
            ' VinculoSocietario_csseh. The other columns copy the Info's NULL state and call
            ' SetColumnNull when the Info column is NULL, so a reused row does not keep an old
            ' value in a column the Info leaves NULL.
            Me.Empresa_csseh = objContratoSocialSocioEmpresaHistoricoInfo.Empresa_csseh

            Me.EmpresaSocia_csseh = objContratoSocialSocioEmpresaHistoricoInfo.EmpresaSocia_csseh

            Me.NumHist_csseh = objContratoSocialSocioEmpresaHistoricoInfo.NumHist_csseh

            Me.PorcCota_csseh = objContratoSocialSocioEmpresaHistoricoInfo.PorcCota_csseh

            ' The column name comes from the Info's ColumnNames() and is passed unchanged to
            ' SetColumnNull on this entity, so the two classes must use identical column names.
            If objContratoSocialSocioEmpresaHistoricoInfo.IsColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().ValCota_csseh) Then
                Me.SetColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().ValCota_csseh)
            Else
                Me.ValCota_csseh = objContratoSocialSocioEmpresaHistoricoInfo.ValCota_csseh
            End If

            Me.VinculoSocietario_csseh = objContratoSocialSocioEmpresaHistoricoInfo.VinculoSocietario_csseh

            If objContratoSocialSocioEmpresaHistoricoInfo.IsColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().Cap_csseh) Then
                Me.SetColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().Cap_csseh)
            Else
                Me.Cap_csseh = objContratoSocialSocioEmpresaHistoricoInfo.Cap_csseh
            End If

            If objContratoSocialSocioEmpresaHistoricoInfo.IsColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().PorcCotaVotante_csseh) Then
                Me.SetColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().PorcCotaVotante_csseh)
            Else
                Me.PorcCotaVotante_csseh = objContratoSocialSocioEmpresaHistoricoInfo.PorcCotaVotante_csseh
            End If

            If objContratoSocialSocioEmpresaHistoricoInfo.IsColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().TipoRelacionamentoSocietario_csseh) Then
                Me.SetColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().TipoRelacionamentoSocietario_csseh)
            Else
                Me.TipoRelacionamentoSocietario_csseh = objContratoSocialSocioEmpresaHistoricoInfo.TipoRelacionamentoSocietario_csseh
            End If

            If objContratoSocialSocioEmpresaHistoricoInfo.IsColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().Obra_csseh) Then
                Me.SetColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().Obra_csseh)
            Else
                Me.Obra_csseh = objContratoSocialSocioEmpresaHistoricoInfo.Obra_csseh
            End If

            If objContratoSocialSocioEmpresaHistoricoInfo.IsColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().CodPesRepLegal_csseh) Then
                Me.SetColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().CodPesRepLegal_csseh)
            Else
                Me.CodPesRepLegal_csseh = objContratoSocialSocioEmpresaHistoricoInfo.CodPesRepLegal_csseh
            End If

            If objContratoSocialSocioEmpresaHistoricoInfo.IsColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().QualificacaoPesSped_csseh) Then
                Me.SetColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().QualificacaoPesSped_csseh)
            Else
                Me.QualificacaoPesSped_csseh = objContratoSocialSocioEmpresaHistoricoInfo.QualificacaoPesSped_csseh
            End If

            If objContratoSocialSocioEmpresaHistoricoInfo.IsColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().ObraInsumo_csseh) Then
                Me.SetColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().ObraInsumo_csseh)
            Else
                Me.ObraInsumo_csseh = objContratoSocialSocioEmpresaHistoricoInfo.ObraInsumo_csseh
            End If

            If objContratoSocialSocioEmpresaHistoricoInfo.IsColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().ItemProcesso_csseh) Then
                Me.SetColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().ItemProcesso_csseh)
            Else
                Me.ItemProcesso_csseh = objContratoSocialSocioEmpresaHistoricoInfo.ItemProcesso_csseh
            End If

            If objContratoSocialSocioEmpresaHistoricoInfo.IsColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().InsumoPlanejado_csseh) Then
                Me.SetColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().InsumoPlanejado_csseh)
            Else
                Me.InsumoPlanejado_csseh = objContratoSocialSocioEmpresaHistoricoInfo.InsumoPlanejado_csseh
            End If

            If objContratoSocialSocioEmpresaHistoricoInfo.IsColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().Produto_csseh) Then
                Me.SetColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().Produto_csseh)
            Else
                Me.Produto_csseh = objContratoSocialSocioEmpresaHistoricoInfo.Produto_csseh
            End If

            If objContratoSocialSocioEmpresaHistoricoInfo.IsColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().Contrato_csseh) Then
                Me.SetColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().Contrato_csseh)
            Else
                Me.Contrato_csseh = objContratoSocialSocioEmpresaHistoricoInfo.Contrato_csseh
            End If

            If objContratoSocialSocioEmpresaHistoricoInfo.IsColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().Item_csseh) Then
                Me.SetColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().Item_csseh)
            Else
                Me.Item_csseh = objContratoSocialSocioEmpresaHistoricoInfo.Item_csseh
            End If

            If objContratoSocialSocioEmpresaHistoricoInfo.IsColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().Comp_csseh) Then
                Me.SetColumnNull(objContratoSocialSocioEmpresaHistoricoInfo.ColumnNames().Comp_csseh)
            Else
                Me.Comp_csseh = objContratoSocialSocioEmpresaHistoricoInfo.Comp_csseh
            End If


        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

#Region "   Insert "
    ''' <summary>
    ''' Validates, then hands the Info to the base Insert. Exceptions from either step reach the
    ''' caller unchanged.
    ''' </summary>
    Public Sub Insert(ByVal objContratoSocialSocioEmpresaHistoricoInfo As ContratoSocialSocioEmpresaHistoricoInfo)
        Try

            ValidaDados(objContratoSocialSocioEmpresaHistoricoInfo)
            MyBase.Insert(objContratoSocialSocioEmpresaHistoricoInfo)

        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Alter"

    ''' <summary>
    ''' The same sequence as Insert, but through the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objContratoSocialSocioEmpresaHistoricoInfo As ContratoSocialSocioEmpresaHistoricoInfo)
        Try
            ValidaDados(objContratoSocialSocioEmpresaHistoricoInfo)
            MyBase.Alter(objContratoSocialSocioEmpresaHistoricoInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Builds an Info holding only the three key values and forwards it to Delete(info); the other
    ''' Info properties keep their defaults. Delete(info) itself reads only the keys, and what
    ''' MyBase.Delete reads is decided by the base class.
    ''' </summary>
    Public Sub Delete(ByVal EmpresaSocia_csseh As Int16, ByVal Empresa_csseh As Int16, ByVal NumHist_csseh As Int32)
        Try
            ValidaDELETE(EmpresaSocia_csseh, Empresa_csseh, NumHist_csseh)
            Dim objContratoSocialSocioEmpresaHistoricoInfo As ContratoSocialSocioEmpresaHistoricoInfo = New ContratoSocialSocioEmpresaHistoricoInfo()

            objContratoSocialSocioEmpresaHistoricoInfo.Empresa_csseh = Empresa_csseh

            objContratoSocialSocioEmpresaHistoricoInfo.EmpresaSocia_csseh = EmpresaSocia_csseh

            objContratoSocialSocioEmpresaHistoricoInfo.NumHist_csseh = NumHist_csseh
            Delete(objContratoSocialSocioEmpresaHistoricoInfo)
        Catch ex As System.Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Deletes through the base class, then keeps the loaded rows in step by removing the row with
    ''' the same key from the recordset.
    ''' </summary>
    Public Sub Delete(ByVal objContratoSocialSocioEmpresaHistoricoInfo As ContratoSocialSocioEmpresaHistoricoInfo)
        Dim objContratoSocialSocioEmpresaHistorico As ContratoSocialSocioEmpresaHistorico = New ContratoSocialSocioEmpresaHistorico()
        Try
            ValidaDELETE(objContratoSocialSocioEmpresaHistoricoInfo.EmpresaSocia_csseh, objContratoSocialSocioEmpresaHistoricoInfo.Empresa_csseh, objContratoSocialSocioEmpresaHistoricoInfo.NumHist_csseh)
            ' The base deletion comes first; if it throws, the catch rethrows it and the loaded
            ' rows are left as they were.
            MyBase.Delete(objContratoSocialSocioEmpresaHistoricoInfo)

            ' With no rows loaded there is nothing to update locally, so the search and removal
            ' are skipped.
            If Not (Me.RowCount = 0) Then
                ' ArmazenarPosicaoEFiltro runs before the search and RestaurarPosicaoFiltro after
                ' the removal, so both steps sit between the two calls. Since no Finally block
                ' wraps them, an exception in between means RestaurarPosicaoFiltro is not reached.
                ArmazenarPosicaoEFiltro()
                ' The search uses a separate Info that carries only the three keys copied from the
                ' caller's object.
                Dim objCheckContratoSocialSocioEmpresaHistoricoInfo As ContratoSocialSocioEmpresaHistoricoInfo = New ContratoSocialSocioEmpresaHistoricoInfo

                objCheckContratoSocialSocioEmpresaHistoricoInfo.Empresa_csseh = objContratoSocialSocioEmpresaHistoricoInfo.Empresa_csseh

                objCheckContratoSocialSocioEmpresaHistoricoInfo.EmpresaSocia_csseh = objContratoSocialSocioEmpresaHistoricoInfo.EmpresaSocia_csseh

                objCheckContratoSocialSocioEmpresaHistoricoInfo.NumHist_csseh = objContratoSocialSocioEmpresaHistoricoInfo.NumHist_csseh
                ' FindByPrimaryKey is called through MyBase here, while AddNew(info) calls it
                ' without a qualifier, which would pick up an override in a subclass.
                MyBase.FindByPrimaryKey(objCheckContratoSocialSocioEmpresaHistoricoInfo)
                ' EOF means the row is not among the loaded ones, for example because it was never
                ' loaded, and then nothing is removed locally.
                If Not Me.DefaultView.EOF Then
                    ' ADO's Delete with adAffectCurrent removes only the current record, which is
                    ' the one the search found.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' AcceptChanges is called on the entity with the same adAffectCurrent scope,
                    ' right after the removal and for that record only.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                RestaurarPosicaoFiltro()
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Sub
#End Region

#End Region

End Class
