' Gives each column of NotaFiscalTotalProduto a typed accessor for two query builders: aggregate
' parameters, which are added to the owning entity's Query as soon as they are read, and join
' conditions, which are held in a JoinParameter dictionary keyed by column name. A JoinClause
' wraps one JoinParameter. Its column properties cache the condition they get from a
' TearOffJoinParameter created on first use, and that tear-off either finds an existing condition
' by key or creates an equality condition and adds it. AddJoinCondition builds its own key from a
' parameter name and an optional source alias. ClearJoinConditions resets the dictionary and the
' per-column caches together; clearing only one of them lets a property keep returning a condition
' the dictionary no longer holds.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Imports UAUADODB
Partial Public MustInherit Class _NotaFiscalTotalProduto
	Inherits SqlClientEntity

	#Region "Where Clause"
    Partial Public Class AggregateClause

        Partial Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Each read builds a new aggregate parameter over this column and registers it on the
            ''' entity's query. Reading the property twice registers two aggregates, so keep the
            ''' returned object instead of reading the property again. The other aggregate
            ''' properties here follow the same rule.
            ''' </summary>
            Public ReadOnly Property ValICMSUFDest_nftp() As AggregateParameter
                Get
                    ' The new aggregate pairs the column name with the parameter of the same
                    ' column, so both always point at the same field.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValICMSUFDest_nftp, Parameters.ValICMSUFDest_nftp)
                    ' Registration happens inside a getter, so any evaluation of the property adds
                    ' an aggregate to the query, including one made by a debugger watch window.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same build-and-register pattern as ValICMSUFDest_nftp, using the
            ''' ValICMSDiferido_nftp column and parameter.
            ''' </summary>
            Public ReadOnly Property ValICMSDiferido_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValICMSDiferido_nftp, Parameters.ValICMSDiferido_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' ValCMSDesonerado_nftp is spelled the same way in the property, in ColumnNames and in
            ''' Parameters. A rename must change all three together, or this line stops compiling.
            ''' </summary>
            Public ReadOnly Property ValCMSDesonerado_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValCMSDesonerado_nftp, Parameters.ValCMSDesonerado_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern over ValBaseCBSIBS_nftp. Two reads inside one expression register two
            ''' aggregates over this column.
            ''' </summary>
            Public ReadOnly Property ValBaseCBSIBS_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValBaseCBSIBS_nftp, Parameters.ValBaseCBSIBS_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern over ValCBS_nftp. The entity reached through _clause is the one whose
            ''' Query receives the aggregate.
            ''' </summary>
            Public ReadOnly Property ValCBS_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValCBS_nftp, Parameters.ValCBS_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern over ValIBSUF_nftp. Only the column and parameter names differ from the
            ''' properties around it.
            ''' </summary>
            Public ReadOnly Property ValIBSUF_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValIBSUF_nftp, Parameters.ValIBSUF_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern over ValIBSMunicipio_nftp, the last aggregate property in this class.
            ''' </summary>
            Public ReadOnly Property ValIBSMunicipio_nftp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValIBSMunicipio_nftp, Parameters.ValIBSMunicipio_nftp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


        End Class
    End Class


	<System.Runtime.InteropServices.ComVisible(False)>
	Partial Public Class JoinClause

		''' <summary>
		''' Every join condition made through this clause, whether by column property or by
		''' AddJoinCondition, is stored in this one JoinParameter.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			' JParameter must not be Nothing. TearOff, the result-column methods,
			' ClearJoinConditions and AddJoinCondition all dereference it without a check.
			Me._joinparameter = JParameter
		End Sub	

		''' <summary>
		''' Created on the first read and reused afterwards, so every typed property works through
		''' one TearOffJoinParameter bound to the same JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter 
			Get
				' The check and the assignment are not synchronized, so two threads reading at
				' once could each create a tear-off. Both would wrap the same JoinParameter and so
				' would see the same conditions.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>
		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' Finds or creates one join condition per column of NotaFiscalTotalProduto inside the
			''' given JoinParameter.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				' The tear-off keeps this reference and nothing else. It holds no cache of its
				' own, so every read reflects the dictionary's current contents.
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Find or create: if the JoinParameter already holds a condition under this column
			''' name, that condition is returned unchanged. Repeated reads never add a second
			''' condition for the same column. The other properties of this class work the same way.
			''' </summary>
			Public ReadOnly Property Empresa_nftp() As JoinCondition
				Get
					' Example: with an empty dictionary, the first read creates the condition and
					' adds it. A second read finds the key and returns that same condition, so the
					' dictionary still holds one entry for Empresa_nftp.
					Dim where As JoinCondition
					' The find step only works if AddJoinCondition stores the new condition under
					' this same column name. If it did not, every read would add another condition
					' instead of finding the first.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_nftp) Then
						where = Me._clause.JoinConditions(ColumnNames.Empresa_nftp)
					Else
						' A new condition starts with an equality operand against the parameter of
						' the same column, with "NotaFiscalTotalProduto" passed as the table name.
						where = New JoinCondition(ColumnNames.Empresa_nftp, Parameters.Empresa_nftp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalProduto")
						' The condition is added before it is returned, so it takes part in the
						' join even if the caller never changes it.
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNf_nftp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumNf_nftp) Then
						where = Me._clause.JoinConditions(ColumnNames.NumNf_nftp)
					Else
						' Same find-or-create as Empresa_nftp, keyed by the NumNf_nftp column
						' name, with the same equality operand and table name.
						where = New JoinCondition(ColumnNames.NumNf_nftp, Parameters.NumNf_nftp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValTotProd_nftp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValTotProd_nftp) Then
						where = Me._clause.JoinConditions(ColumnNames.ValTotProd_nftp)
					Else
						' The starting operand is Equal here as for every column in this class.
						' Nothing in this code treats one column differently from another.
						where = New JoinCondition(ColumnNames.ValTotProd_nftp, Parameters.ValTotProd_nftp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseIcms_nftp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValBaseIcms_nftp) Then
						where = Me._clause.JoinConditions(ColumnNames.ValBaseIcms_nftp)
					Else
						' If the condition already exists, the operand stored on it is kept. This
						' line runs only when the key is absent.
						where = New JoinCondition(ColumnNames.ValBaseIcms_nftp, Parameters.ValBaseIcms_nftp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIcms_nftp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValIcms_nftp) Then
						where = Me._clause.JoinConditions(ColumnNames.ValIcms_nftp)
					Else
						' Same find-or-create, keyed by ValIcms_nftp. The last argument,
						' "NotaFiscalTotalProduto", is the same literal in every property of this
						' class.
						where = New JoinCondition(ColumnNames.ValIcms_nftp, Parameters.ValIcms_nftp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValBaseIcmsSub_nftp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValBaseIcmsSub_nftp) Then
						where = Me._clause.JoinConditions(ColumnNames.ValBaseIcmsSub_nftp)
					Else
						' Same find-or-create, keyed by ValBaseIcmsSub_nftp. A condition added
						' earlier under this key by any other path is returned instead of this new
						' one.
						where = New JoinCondition(ColumnNames.ValBaseIcmsSub_nftp, Parameters.ValBaseIcmsSub_nftp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIcmsSub_nftp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValIcmsSub_nftp) Then
						where = Me._clause.JoinConditions(ColumnNames.ValIcmsSub_nftp)
					Else
						where = New JoinCondition(ColumnNames.ValIcmsSub_nftp, Parameters.ValIcmsSub_nftp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValFrete_nftp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValFrete_nftp) Then
						where = Me._clause.JoinConditions(ColumnNames.ValFrete_nftp)
					Else
						' Same find-or-create, keyed by ValFrete_nftp. The third argument is an
						' empty string here, while AddJoinCondition passes Nothing in that place.
						where = New JoinCondition(ColumnNames.ValFrete_nftp, Parameters.ValFrete_nftp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValSeguro_nftp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValSeguro_nftp) Then
						where = Me._clause.JoinConditions(ColumnNames.ValSeguro_nftp)
					Else
						where = New JoinCondition(ColumnNames.ValSeguro_nftp, Parameters.ValSeguro_nftp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDespAcess_nftp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValDespAcess_nftp) Then
						where = Me._clause.JoinConditions(ColumnNames.ValDespAcess_nftp)
					Else
						' Same find-or-create, keyed by ValDespAcess_nftp, with one dictionary
						' entry at most for the column.
						where = New JoinCondition(ColumnNames.ValDespAcess_nftp, Parameters.ValDespAcess_nftp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ValIpi_nftp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValIpi_nftp) Then
						where = Me._clause.JoinConditions(ColumnNames.ValIpi_nftp)
					Else
						where = New JoinCondition(ColumnNames.ValIpi_nftp, Parameters.ValIpi_nftp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property SomaTotNFIcmsSub_nftp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.SomaTotNFIcmsSub_nftp) Then
						where = Me._clause.JoinConditions(ColumnNames.SomaTotNFIcmsSub_nftp)
					Else
						' Same find-or-create, keyed by SomaTotNFIcmsSub_nftp. The key is
						' case-sensitive unless the dictionary was created with a comparer that
						' ignores case.
						where = New JoinCondition(ColumnNames.SomaTotNFIcmsSub_nftp, Parameters.SomaTotNFIcmsSub_nftp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property IncideIcmsFrete_nftp() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.IncideIcmsFrete_nftp) Then
						where = Me._clause.JoinConditions(ColumnNames.IncideIcmsFrete_nftp)
					Else
						' Same find-or-create, keyed by IncideIcmsFrete_nftp. Like the others, it
						' is reached from JoinClause only through the cached TearOff instance.
						where = New JoinCondition(ColumnNames.IncideIcmsFrete_nftp, Parameters.IncideIcmsFrete_nftp, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalTotalProduto")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

	
			''' <summary>
			''' Set once by the constructor. Each property reads JoinConditions from it and calls
			''' AddJoinCondition on it.
			''' </summary>
			Private _clause as JoinParameter
		End Class
    
		
		''' <summary>
		''' The column name is passed to the joined table's result list as given; this method adds
		''' no brackets or alias.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Nothing here checks for duplicates, so passing the same name twice sends it to the
			' JoinParameter twice.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			' Only the joined table's result columns are cleared. Join conditions and the cached
			' fields stay as they are, so ClearJoinConditions must be called separately to reset
			' those.
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' This empties the dictionary in the JoinParameter and sets the cached fields below back
		''' to Nothing, so a typed property read after this registers a new condition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' _tearOff is not reset here. It holds only the JoinParameter reference, so the same
			' instance keeps working against the emptied dictionary.
			Me._joinparameter.JoinConditions.Clear()
			' Conditions added through AddJoinCondition have no cached field, so the Clear call
			' above is the only thing that removes them.
			Me._Empresa_nftp_J = Nothing
			Me._NumNf_nftp_J = Nothing
			Me._ValTotProd_nftp_J = Nothing
			Me._ValBaseIcms_nftp_J = Nothing
			Me._ValIcms_nftp_J = Nothing
			Me._ValBaseIcmsSub_nftp_J = Nothing
			Me._ValIcmsSub_nftp_J = Nothing
			Me._ValFrete_nftp_J = Nothing
			Me._ValSeguro_nftp_J = Nothing
			Me._ValDespAcess_nftp_J = Nothing
			Me._ValIpi_nftp_J = Nothing
			Me._SomaTotNFIcmsSub_nftp_J = Nothing
			Me._IncideIcmsFrete_nftp_J = Nothing
			Me._SomaTotNfFrete_nftp_J = Nothing
			Me._IncideIcmsSeguro_nftp_J = Nothing
			Me._SomaTotNfSeguro_nftp_J = Nothing
			Me._IncideIcmsDespAcess_nftp_J = Nothing
			Me._SomaTotNfDespAcess_nftp_J = Nothing
			Me._ValDesconto_nftp_J = Nothing
			Me._ValBaseIPI_nftp_J = Nothing
			Me._ValBasePisDebito_nftp_J = Nothing
			Me._ValPisDebito_nftp_J = Nothing
			Me._ValBaseCofinsDebito_nftp_J = Nothing
			Me._ValCofinsDebito_nftp_J = Nothing
			Me._IncideIPIFrete_nftp_J = Nothing
			Me._IncideIPISeguro_nftp_J = Nothing
			Me._IncideIPIDespAcess_nftp_J = Nothing
			Me._IncideIPIDesconto_nftp_J = Nothing
			' A column added to this class needs its field reset here as well. Otherwise its
			' property keeps returning a condition that the cleared dictionary no longer holds.
			Me._ValICMSUFDest_nftp_J = Nothing
			Me._ValICMSDiferido_nftp_J = Nothing
			Me._ValCMSDesonerado_nftp_J = Nothing
			Me._ValBaseCBSIBS_nftp_J = Nothing
			Me._ValCBS_nftp_J = Nothing
			Me._ValIBSUF_nftp_J = Nothing
			Me._ValIBSMunicipio_nftp_J = Nothing
		End Sub

		''' <summary>
		''' Links a column of this join to a parameter, optionally qualified by the alias of another
		''' joined table.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		
			Dim FromColumnName As String
			' With no source clause the key is the bare parameter name, e.g. "@Empresa_nftp" gives
			' Empresa_nftp. With a source clause aliased "nf" it gives "[nf].[Empresa_nftp]".
			' Replace drops every "@" in the name, not only a leading one.
			If FromJoinClause Is Nothing Then
				FromColumnName = ColumnParameter.Name.Replace("@", "") 
			Else
				' FromJoinClause._joinparameter can be read even though it is Private, because
				' FromJoinClause is also a JoinClause and Visual Basic lets a class reach private
				' members of other instances of the same class.
				FromColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"				
			End If

			Dim where As JoinCondition
			' The built name is the dictionary key. Joining the same column bare and through an
			' alias gives two separate conditions. A repeated call with the same key returns the
			' first condition and ignores the new ColumnParameter.
			If Me._joinparameter.JoinConditions.ContainsKey(FromColumnName) Then
				where = Me._joinparameter.JoinConditions(FromColumnName)
			Else
				' Unlike the typed properties, this passes Nothing as the third argument, gives no
				' table name, and uses the caller's Operand, which is Equal when the argument is
				' left out.
				where = New JoinCondition(FromColumnName, ColumnParameter, Nothing, Operand)
				' The condition goes into the same dictionary that the typed properties use, so
				' ClearJoinConditions also removes it.
				Me._joinparameter.AddJoinCondition(where)
			End If
			Return where
		End Function

        ''' <summary>
        ''' Cached on the first read. Later reads return the same JoinCondition without looking in
        ''' the JoinParameter again, and all later properties work the same way.
        ''' </summary>
        Public ReadOnly Property Empresa_nftp() As JoinCondition
            Get
                ' If the dictionary already holds a condition under this column name, TearOff
                ' returns it and this field caches that existing object rather than a new one.
                If Me._Empresa_nftp_J Is Nothing Then
                    Me._Empresa_nftp_J = TearOff.Empresa_nftp
                End If
                Return Me._Empresa_nftp_J
            End Get
        End Property

        Public ReadOnly Property NumNf_nftp() As JoinCondition
            Get
                If Me._NumNf_nftp_J Is Nothing Then
                    ' Cached in _NumNf_nftp_J. Only ClearJoinConditions sets the field back to
                    ' Nothing.
                    Me._NumNf_nftp_J = TearOff.NumNf_nftp
                End If
                Return Me._NumNf_nftp_J
            End Get
        End Property

        Public ReadOnly Property ValTotProd_nftp() As JoinCondition
            Get
                If Me._ValTotProd_nftp_J Is Nothing Then
                    Me._ValTotProd_nftp_J = TearOff.ValTotProd_nftp
                End If
                Return Me._ValTotProd_nftp_J
            End Get
        End Property

        Public ReadOnly Property ValBaseIcms_nftp() As JoinCondition
            Get
                If Me._ValBaseIcms_nftp_J Is Nothing Then
                    ' If the dictionary is emptied some other way than ClearJoinConditions, this
                    ' field still holds the old condition and the property keeps returning it.
                    Me._ValBaseIcms_nftp_J = TearOff.ValBaseIcms_nftp
                End If
                Return Me._ValBaseIcms_nftp_J
            End Get
        End Property

        Public ReadOnly Property ValIcms_nftp() As JoinCondition
            Get
                If Me._ValIcms_nftp_J Is Nothing Then
                    Me._ValIcms_nftp_J = TearOff.ValIcms_nftp
                End If
                Return Me._ValIcms_nftp_J
            End Get
        End Property

        Public ReadOnly Property ValBaseIcmsSub_nftp() As JoinCondition
            Get
                If Me._ValBaseIcmsSub_nftp_J Is Nothing Then
                    Me._ValBaseIcmsSub_nftp_J = TearOff.ValBaseIcmsSub_nftp
                End If
                Return Me._ValBaseIcmsSub_nftp_J
            End Get
        End Property

        Public ReadOnly Property ValIcmsSub_nftp() As JoinCondition
            Get
                If Me._ValIcmsSub_nftp_J Is Nothing Then
                    ' Same caching as Empresa_nftp, through _ValIcmsSub_nftp_J.
                    Me._ValIcmsSub_nftp_J = TearOff.ValIcmsSub_nftp
                End If
                Return Me._ValIcmsSub_nftp_J
            End Get
        End Property

        Public ReadOnly Property ValFrete_nftp() As JoinCondition
            Get
                If Me._ValFrete_nftp_J Is Nothing Then
                    Me._ValFrete_nftp_J = TearOff.ValFrete_nftp
                End If
                Return Me._ValFrete_nftp_J
            End Get
        End Property

        Public ReadOnly Property ValSeguro_nftp() As JoinCondition
            Get
                If Me._ValSeguro_nftp_J Is Nothing Then
                    Me._ValSeguro_nftp_J = TearOff.ValSeguro_nftp
                End If
                Return Me._ValSeguro_nftp_J
            End Get
        End Property

        Public ReadOnly Property ValDespAcess_nftp() As JoinCondition
            Get
                If Me._ValDespAcess_nftp_J Is Nothing Then
                    Me._ValDespAcess_nftp_J = TearOff.ValDespAcess_nftp
                End If
                Return Me._ValDespAcess_nftp_J
            End Get
        End Property

        Public ReadOnly Property ValIpi_nftp() As JoinCondition
            Get
                If Me._ValIpi_nftp_J Is Nothing Then
                    ' Same caching, through _ValIpi_nftp_J. The tear-off is read here only when
                    ' the field is Nothing.
                    Me._ValIpi_nftp_J = TearOff.ValIpi_nftp
                End If
                Return Me._ValIpi_nftp_J
            End Get
        End Property

        Public ReadOnly Property SomaTotNFIcmsSub_nftp() As JoinCondition
            Get
                If Me._SomaTotNFIcmsSub_nftp_J Is Nothing Then
                    Me._SomaTotNFIcmsSub_nftp_J = TearOff.SomaTotNFIcmsSub_nftp
                End If
                Return Me._SomaTotNFIcmsSub_nftp_J
            End Get
        End Property

        Public ReadOnly Property IncideIcmsFrete_nftp() As JoinCondition
            Get
                If Me._IncideIcmsFrete_nftp_J Is Nothing Then
                    Me._IncideIcmsFrete_nftp_J = TearOff.IncideIcmsFrete_nftp
                End If
                Return Me._IncideIcmsFrete_nftp_J
            End Get
        End Property

        Public ReadOnly Property SomaTotNfFrete_nftp() As JoinCondition
            Get
                If Me._SomaTotNfFrete_nftp_J Is Nothing Then
                    ' Same caching, through _SomaTotNfFrete_nftp_J. The find-or-create step runs
                    ' in TearOffJoinParameter.SomaTotNfFrete_nftp.
                    Me._SomaTotNfFrete_nftp_J = TearOff.SomaTotNfFrete_nftp
                End If
                Return Me._SomaTotNfFrete_nftp_J
            End Get
        End Property

        Public ReadOnly Property IncideIcmsSeguro_nftp() As JoinCondition
            Get
                If Me._IncideIcmsSeguro_nftp_J Is Nothing Then
                    Me._IncideIcmsSeguro_nftp_J = TearOff.IncideIcmsSeguro_nftp
                End If
                Return Me._IncideIcmsSeguro_nftp_J
            End Get
        End Property

        Public ReadOnly Property SomaTotNfSeguro_nftp() As JoinCondition
            Get
                If Me._SomaTotNfSeguro_nftp_J Is Nothing Then
                    Me._SomaTotNfSeguro_nftp_J = TearOff.SomaTotNfSeguro_nftp
                End If
                Return Me._SomaTotNfSeguro_nftp_J
            End Get
        End Property

        Public ReadOnly Property IncideIcmsDespAcess_nftp() As JoinCondition
            Get
                If Me._IncideIcmsDespAcess_nftp_J Is Nothing Then
                    Me._IncideIcmsDespAcess_nftp_J = TearOff.IncideIcmsDespAcess_nftp
                End If
                Return Me._IncideIcmsDespAcess_nftp_J
            End Get
        End Property

        Public ReadOnly Property SomaTotNfDespAcess_nftp() As JoinCondition
            Get
                If Me._SomaTotNfDespAcess_nftp_J Is Nothing Then
                    ' Same caching, through _SomaTotNfDespAcess_nftp_J, which ClearJoinConditions
                    ' also resets.
                    Me._SomaTotNfDespAcess_nftp_J = TearOff.SomaTotNfDespAcess_nftp
                End If
                Return Me._SomaTotNfDespAcess_nftp_J
            End Get
        End Property

        Public ReadOnly Property ValDesconto_nftp() As JoinCondition
            Get
                If Me._ValDesconto_nftp_J Is Nothing Then
                    Me._ValDesconto_nftp_J = TearOff.ValDesconto_nftp
                End If
                Return Me._ValDesconto_nftp_J
            End Get
        End Property

        Public ReadOnly Property ValBaseIPI_nftp() As JoinCondition
            Get
                If Me._ValBaseIPI_nftp_J Is Nothing Then
                    Me._ValBaseIPI_nftp_J = TearOff.ValBaseIPI_nftp
                End If
                Return Me._ValBaseIPI_nftp_J
            End Get
        End Property

        Public ReadOnly Property ValBasePisDebito_nftp() As JoinCondition
            Get
                If Me._ValBasePisDebito_nftp_J Is Nothing Then
                    Me._ValBasePisDebito_nftp_J = TearOff.ValBasePisDebito_nftp
                End If
                Return Me._ValBasePisDebito_nftp_J
            End Get
        End Property

        Public ReadOnly Property ValPisDebito_nftp() As JoinCondition
            Get
                If Me._ValPisDebito_nftp_J Is Nothing Then
                    ' Same caching, through _ValPisDebito_nftp_J. After ClearJoinConditions, the
                    ' next read registers a new condition for this column.
                    Me._ValPisDebito_nftp_J = TearOff.ValPisDebito_nftp
                End If
                Return Me._ValPisDebito_nftp_J
            End Get
        End Property

        Public ReadOnly Property ValBaseCofinsDebito_nftp() As JoinCondition
            Get
                If Me._ValBaseCofinsDebito_nftp_J Is Nothing Then
                    Me._ValBaseCofinsDebito_nftp_J = TearOff.ValBaseCofinsDebito_nftp
                End If
                Return Me._ValBaseCofinsDebito_nftp_J
            End Get
        End Property

        Public ReadOnly Property ValCofinsDebito_nftp() As JoinCondition
            Get
                If Me._ValCofinsDebito_nftp_J Is Nothing Then
                    Me._ValCofinsDebito_nftp_J = TearOff.ValCofinsDebito_nftp
                End If
                Return Me._ValCofinsDebito_nftp_J
            End Get
        End Property

        Public ReadOnly Property IncideIPIFrete_nftp() As JoinCondition
            Get
                If Me._IncideIPIFrete_nftp_J Is Nothing Then
                    Me._IncideIPIFrete_nftp_J = TearOff.IncideIPIFrete_nftp
                End If
                Return Me._IncideIPIFrete_nftp_J
            End Get
        End Property

        Public ReadOnly Property IncideIPISeguro_nftp() As JoinCondition
            Get
                If Me._IncideIPISeguro_nftp_J Is Nothing Then
                    Me._IncideIPISeguro_nftp_J = TearOff.IncideIPISeguro_nftp
                End If
                Return Me._IncideIPISeguro_nftp_J
            End Get
        End Property

        Public ReadOnly Property IncideIPIDespAcess_nftp() As JoinCondition
            Get
                If Me._IncideIPIDespAcess_nftp_J Is Nothing Then
                    ' Same caching, through _IncideIPIDespAcess_nftp_J.
                    Me._IncideIPIDespAcess_nftp_J = TearOff.IncideIPIDespAcess_nftp
                End If
                Return Me._IncideIPIDespAcess_nftp_J
            End Get
        End Property

        Public ReadOnly Property IncideIPIDesconto_nftp() As JoinCondition
            Get
                If Me._IncideIPIDesconto_nftp_J Is Nothing Then
                    Me._IncideIPIDesconto_nftp_J = TearOff.IncideIPIDesconto_nftp
                End If
                Return Me._IncideIPIDesconto_nftp_J
            End Get
        End Property

        Public ReadOnly Property ValICMSUFDest_nftp() As JoinCondition
            Get
                If Me._ValICMSUFDest_nftp_J Is Nothing Then
                    Me._ValICMSUFDest_nftp_J = TearOff.ValICMSUFDest_nftp
                End If
                Return Me._ValICMSUFDest_nftp_J
            End Get
        End Property

        Public ReadOnly Property ValICMSDiferido_nftp() As JoinCondition
            Get
                If Me._ValICMSDiferido_nftp_J Is Nothing Then
                    Me._ValICMSDiferido_nftp_J = TearOff.ValICMSDiferido_nftp
                End If
                Return Me._ValICMSDiferido_nftp_J
            End Get
        End Property

        Public ReadOnly Property ValCMSDesonerado_nftp() As JoinCondition
            Get
                If Me._ValCMSDesonerado_nftp_J Is Nothing Then
                    ' Same caching, through _ValCMSDesonerado_nftp_J. The spelling is the same one
                    ' used by the aggregate property and the tear-off.
                    Me._ValCMSDesonerado_nftp_J = TearOff.ValCMSDesonerado_nftp
                End If
                Return Me._ValCMSDesonerado_nftp_J
            End Get
        End Property

        Public ReadOnly Property ValBaseCBSIBS_nftp() As JoinCondition
            Get
                If Me._ValBaseCBSIBS_nftp_J Is Nothing Then
                    Me._ValBaseCBSIBS_nftp_J = TearOff.ValBaseCBSIBS_nftp
                End If
                Return Me._ValBaseCBSIBS_nftp_J
            End Get
        End Property

        Public ReadOnly Property ValCBS_nftp() As JoinCondition
            Get
                If Me._ValCBS_nftp_J Is Nothing Then
                    ' Same caching, through _ValCBS_nftp_J. Two reads return the same
                    ' JoinCondition, and the dictionary gets one entry.
                    Me._ValCBS_nftp_J = TearOff.ValCBS_nftp
                End If
                Return Me._ValCBS_nftp_J
            End Get
        End Property

        Public ReadOnly Property ValIBSUF_nftp() As JoinCondition
            Get
                If Me._ValIBSUF_nftp_J Is Nothing Then
                    Me._ValIBSUF_nftp_J = TearOff.ValIBSUF_nftp
                End If
                Return Me._ValIBSUF_nftp_J
            End Get
        End Property

        Public ReadOnly Property ValIBSMunicipio_nftp() As JoinCondition
            Get
                If Me._ValIBSMunicipio_nftp_J Is Nothing Then
                    ' Same caching, through _ValIBSMunicipio_nftp_J, the last column handled by
                    ' ClearJoinConditions.
                    Me._ValIBSMunicipio_nftp_J = TearOff.ValIBSMunicipio_nftp
                End If
                Return Me._ValIBSMunicipio_nftp_J
            End Get
        End Property


		''' <summary>
		''' Each field stays Nothing until its property is first read, and then holds the condition
		''' found or created through TearOff.
		''' </summary>
		Private _Empresa_nftp_J As JoinCondition  = Nothing 
		Private _NumNf_nftp_J As JoinCondition  = Nothing 
		Private _ValTotProd_nftp_J As JoinCondition  = Nothing 
		Private _ValBaseIcms_nftp_J As JoinCondition  = Nothing 
		Private _ValIcms_nftp_J As JoinCondition  = Nothing 
		Private _ValBaseIcmsSub_nftp_J As JoinCondition  = Nothing 
		Private _ValIcmsSub_nftp_J As JoinCondition  = Nothing 
		Private _ValFrete_nftp_J As JoinCondition  = Nothing 
		Private _ValSeguro_nftp_J As JoinCondition  = Nothing 
		Private _ValDespAcess_nftp_J As JoinCondition  = Nothing 
		Private _ValIpi_nftp_J As JoinCondition  = Nothing 
		Private _SomaTotNFIcmsSub_nftp_J As JoinCondition  = Nothing 
		Private _IncideIcmsFrete_nftp_J As JoinCondition  = Nothing 
		Private _SomaTotNfFrete_nftp_J As JoinCondition  = Nothing 
		Private _IncideIcmsSeguro_nftp_J As JoinCondition  = Nothing 
		Private _SomaTotNfSeguro_nftp_J As JoinCondition  = Nothing 
		Private _IncideIcmsDespAcess_nftp_J As JoinCondition  = Nothing 
		Private _SomaTotNfDespAcess_nftp_J As JoinCondition  = Nothing 
		Private _ValDesconto_nftp_J As JoinCondition  = Nothing 
		Private _ValBaseIPI_nftp_J As JoinCondition  = Nothing 
		Private _ValBasePisDebito_nftp_J As JoinCondition  = Nothing 
		Private _ValPisDebito_nftp_J As JoinCondition  = Nothing 
		Private _ValBaseCofinsDebito_nftp_J As JoinCondition  = Nothing 
		Private _ValCofinsDebito_nftp_J As JoinCondition  = Nothing 
		Private _IncideIPIFrete_nftp_J As JoinCondition  = Nothing 
		Private _IncideIPISeguro_nftp_J As JoinCondition  = Nothing 
		Private _IncideIPIDespAcess_nftp_J As JoinCondition  = Nothing 
		Private _IncideIPIDesconto_nftp_J As JoinCondition  = Nothing 
        ''' <summary>
        ''' These fields follow the same rule as those above. Each starts as Nothing and is reset in
        ''' ClearJoinConditions, so a new field here needs a matching line there.
        ''' </summary>
        Private _ValICMSUFDest_nftp_J As JoinCondition = Nothing
        Private _ValICMSDiferido_nftp_J As JoinCondition = Nothing
        Private _ValCMSDesonerado_nftp_J As JoinCondition = Nothing
        Private _ValBaseCBSIBS_nftp_J As JoinCondition = Nothing
        Private _ValCBS_nftp_J As JoinCondition = Nothing
        Private _ValIBSUF_nftp_J As JoinCondition = Nothing
        Private _ValIBSMunicipio_nftp_J As JoinCondition = Nothing

		
	
		''' <summary>
		''' Assigned only in the constructor; all conditions and result columns of this clause go
		''' through it.
		''' </summary>
		Private _joinparameter As JoinParameter
		''' <summary>
		''' Stays Nothing until TearOff is first read, then keeps one instance for the life of the
		''' clause.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
	End Class
    
	#End Region	

End Class
