' Exposes a group of columns of this entity as string properties, turns the entity's parameters
' into the ADO insert, update and delete commands that the SqlClientEntity base class asks for
' through its overrides, and lazily creates Where and Aggregate clause builders. In each string
' property, a database null reads back as an empty string, and an empty string written to it sets
' the column to null. The insert and update commands both take their columns from
' CreateParameters, so the columns they touch follow that parameter set. The delete command binds
' only the three key parameters, Empresa_infep, NumNfe_infep and Num_infep.
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ItensNotaFiscalEntProduto
    Inherits SqlClientEntity

#Region "Class Property Declarations"


    ''' <summary>
    ''' String view of the STCBS_infep column: a null column reads as String.Empty, and any other
    ''' value goes through GetStringAsString. The setter does the reverse, so an empty string always
    ''' clears the column rather than storing a zero-length value.
    ''' </summary>
    Public Overridable Property s_STCBS_infep As String
        Get
            If Me.IsColumnNull("STCBS_infep") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.STCBS_infep, "STCBS_infep"))
            End If
        End Get
        Set(value As String)
            ' In Visual Basic, String.Empty = Nothing is True, so assigning Nothing also takes
            ' this branch and sets the column to null.
            If String.Empty = value Then
                Me.SetColumnNull("STCBS_infep")
            Else
                Me.STCBS_infep = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Integer column shown as text: GetIntegerAsString formats the stored value, and
    ''' SetIntegerAsString turns the incoming text back into the typed property value.
    ''' </summary>
    Public Overridable Property s_NumSTCBS_infep As String
        Get
            If Me.IsColumnNull("NumSTCBS_infep") Then
                Return String.Empty
            Else
                ' The column name is passed together with the fields entry, in the same way in
                ' every getter of this region.
                Return Me.GetIntegerAsString(Me.GetField(fields.NumSTCBS_infep, "NumSTCBS_infep"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumSTCBS_infep")
            Else
                Me.NumSTCBS_infep = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-as-empty mapping as s_STCBS_infep, applied to ClassTribCBS_infep.
    ''' </summary>
    Public Overridable Property s_ClassTribCBS_infep As String
        Get
            If Me.IsColumnNull("ClassTribCBS_infep") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.ClassTribCBS_infep, "ClassTribCBS_infep"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ClassTribCBS_infep")
            Else
                Me.ClassTribCBS_infep = Me.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_NumCTCBS_infep As String
        Get
            If Me.IsColumnNull("NumCTCBS_infep") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.NumCTCBS_infep, "NumCTCBS_infep"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumCTCBS_infep")
            Else
                Me.NumCTCBS_infep = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Double column shown as text; GetDoubleAsString and SetDoubleAsString do the conversion in
    ''' each direction.
    ''' </summary>
    Public Overridable Property s_PorcCBS_infep As String
        Get
            If Me.IsColumnNull("PorcCBS_infep") Then
                Return String.Empty
            Else
                ' This getter is reached only when the column is not null, so the typed field is
                ' read only when it holds a value.
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcCBS_infep, "PorcCBS_infep"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("PorcCBS_infep")
            Else
                Me.PorcCBS_infep = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Pairs with s_PorcCBS_infep, and each property maps to its own column, so clearing one does
    ''' not clear the other.
    ''' </summary>
    Public Overridable Property s_PorcCBSEfetiva_infep As String
        Get
            If Me.IsColumnNull("PorcCBSEfetiva_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcCBSEfetiva_infep, "PorcCBSEfetiva_infep"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("PorcCBSEfetiva_infep")
            Else
                Me.PorcCBSEfetiva_infep = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' The IBSUF and IBSMunicipio percentage properties below follow the same double-as-string
    ''' pattern, one property per column.
    ''' </summary>
    Public Overridable Property s_PorcIBSUF_infep As String
        Get
            If Me.IsColumnNull("PorcIBSUF_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcIBSUF_infep, "PorcIBSUF_infep"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("PorcIBSUF_infep")
            Else
                Me.PorcIBSUF_infep = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_PorcIBSUFEfetiva_infep As String
        Get
            If Me.IsColumnNull("PorcIBSUFEfetiva_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcIBSUFEfetiva_infep, "PorcIBSUFEfetiva_infep"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("PorcIBSUFEfetiva_infep")
            Else
                Me.PorcIBSUFEfetiva_infep = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcIBSMunicipio_infep As String
        Get
            If Me.IsColumnNull("PorcIBSMunicipio_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcIBSMunicipio_infep, "PorcIBSMunicipio_infep"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("PorcIBSMunicipio_infep")
            Else
                Me.PorcIBSMunicipio_infep = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_PorcIBSMunicipioEfetiva_infep As String
        Get
            If Me.IsColumnNull("PorcIBSMunicipioEfetiva_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcIBSMunicipioEfetiva_infep, "PorcIBSMunicipioEfetiva_infep"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("PorcIBSMunicipioEfetiva_infep")
            Else
                Me.PorcIBSMunicipioEfetiva_infep = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Base-value column, handled with the same double conversion and the same
    ''' empty-string-means-null rule as the percentage properties.
    ''' </summary>
    Public Overridable Property s_ValBaseCBSIBS_infep As String
        Get
            If Me.IsColumnNull("ValBaseCBSIBS_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValBaseCBSIBS_infep, "ValBaseCBSIBS_infep"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ValBaseCBSIBS_infep")
            Else
                Me.ValBaseCBSIBS_infep = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' The ValCBS, ValIBSUF and ValIBSMunicipio setters each store only their own column; nothing
    ''' here derives one of them from the others.
    ''' </summary>
    Public Overridable Property s_ValCBS_infep As String
        Get
            If Me.IsColumnNull("ValCBS_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValCBS_infep, "ValCBS_infep"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ValCBS_infep")
            Else
                Me.ValCBS_infep = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_ValIBSUF_infep As String
        Get
            If Me.IsColumnNull("ValIBSUF_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValIBSUF_infep, "ValIBSUF_infep"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ValIBSUF_infep")
            Else
                Me.ValIBSUF_infep = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValIBSMunicipio_infep As String
        Get
            If Me.IsColumnNull("ValIBSMunicipio_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.ValIBSMunicipio_infep, "ValIBSMunicipio_infep"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ValIBSMunicipio_infep")
            Else
                Me.ValIBSMunicipio_infep = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The reduction percentages for CBS and IBS are separate columns, each with its own null
    ''' handling.
    ''' </summary>
    Public Overridable Property s_PorcentReducaoCBS_infep As String
        Get
            If Me.IsColumnNull("PorcentReducaoCBS_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcentReducaoCBS_infep, "PorcentReducaoCBS_infep"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("PorcentReducaoCBS_infep")
            Else
                Me.PorcentReducaoCBS_infep = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PorcentReducaoIBS_infep As String
        Get
            If Me.IsColumnNull("PorcentReducaoIBS_infep") Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(Me.GetField(fields.PorcentReducaoIBS_infep, "PorcentReducaoIBS_infep"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull("PorcentReducaoIBS_infep")
            Else
                Me.PorcentReducaoIBS_infep = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Cached builder, created on first access to Where and kept for the life of this instance.
    ''' </summary>
    Private _whereClause As WhereClause

    ''' <summary>
    ''' Always returns the same WhereClause object once it exists, so conditions added through it
    ''' stay attached to this entity across calls.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Cached builder, created on first access to Aggregate and kept for the life of this instance.
    ''' </summary>
    Private _aggregateClause As AggregateClause

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property


#End Region


#Region "Insert - Update - Delete Methods"

    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New Command
        Dim strParamNames As StringBuilder = New StringBuilder
        Dim strParamValues As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Columns and placeholders are built in parameter order, so positional binding of each ?
        ' matches the order in which CreateParameters appends the parameters.
        CreateParameters(cmd)

        For Each param As Parameter In cmd.Parameters
            strParamNames.Append("[")
            ' Every "@" in the name is removed, not only a leading one.
            strParamNames.Append(param.Name.Replace("@", ""))
            strParamNames.Append("],")

            ' Positional ADO placeholders; the actual values travel in cmd.Parameters, not in the
            ' SQL text.
            strParamValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. If CreateParameters appended no
        ' parameters, Length - 1 is -1 and this call throws ArgumentOutOfRangeException instead of
        ' producing SQL.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strParamNames.ToString(0, strParamNames.Length - 1), strParamValues.ToString(0, strParamValues.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same CreateParameters set as the insert, then passes it to GetSQLUpdate to build
    ''' the statement text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' The text is built only after the parameters exist, because GetSQLUpdate reads them from
        ' cmd.Parameters.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function


    ''' <summary>
    ''' Deletes by key: only the three key parameters are bound, and the WHERE text comes from
    ''' GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim whereSb As New StringBuilder
        Dim cmd As Command = New Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Append order (Empresa_infep, NumNfe_infep, Num_infep) is the order in which
        ' CriaDeclaracaoParametros sees the parameters.
        cmd.Parameters.Append(Parameters.Empresa_infep)
        cmd.Parameters.Append(Parameters.NumNfe_infep)
        cmd.Parameters.Append(Parameters.Num_infep)

        ' Assigns the parameter declaration text first; the DELETE is then appended with &=, so
        ' swapping these two steps would overwrite the DELETE statement.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The table name comes from QuerySource in square brackets, matching the insert's
        ' bracketed identifiers.
        cmd.CommandText &= "DELETE FROM " & "[" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey
        Return cmd
    End Function

#End Region


End Class
