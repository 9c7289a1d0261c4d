' Defines a typed DataSet holding one "Usr" table of eight columns keyed by UserID, with typed
' table, row and event-argument classes nested inside. InitClass builds the schema in code, while
' the serialization constructor and ReadXmlSerializable rebuild it from an XML schema or document
' and then call InitVars to rebind the cached table and column fields. Every UsrRow accessor goes
' through those cached column fields, so they must be bound before any row value is read or
' written. A handler on the table and relation collections rebinds the cached table whenever one
' is removed.
Imports System
Imports System.Data
Imports System.Runtime.Serialization
Imports System.Xml

<Serializable(), _
 System.Diagnostics.DebuggerStepThrough(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.ComponentModel.ToolboxItem(True)> Public Class DsUser
    Inherits DataSet

#Region "Schema and Constructor"

    ''' <summary>
    ''' Builds the schema in code; the handler is attached only after InitClass, so adding the Usr
    ''' table during setup does not trigger SchemaChanged.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitClass()
        Dim schemaChangedHandler As New System.ComponentModel.CollectionChangeEventHandler(AddressOf SchemaChanged)
        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    ''' <summary>
    ''' Restores a serialized instance: the "XmlSchema" entry carries the schema as text, and
    ''' GetSerializationData then loads the row data into the tables built here.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        Dim schema As String = CType(info.GetValue("XmlSchema", GetType(System.String)), String)
        ' With no schema entry, the fixed schema from InitClass is used instead.
        If (Not (schema Is Nothing)) Then
            Dim ds As DataSet = New DataSet()
            ds.ReadXmlSchema(New XmlTextReader(New System.IO.StringReader(schema)))
            ' Only a table named "Usr" is created as a typed table here; other tables in the
            ' schema reach this DataSet through the Merge below as plain DataTables.
            If (Not (ds.Tables("Usr")) Is Nothing) Then
                Me.Tables.Add(New UsrDataTable(ds.Tables("Usr")))
            End If
            ' DataSet-level settings are copied before the merge so the merged table and its
            ' constraints follow them.
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' The typed table was created with no columns, so MissingSchemaAction.Add is what
            ' brings the columns and constraints across from the schema copy.
            Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
            ' Must come after the merge, because the column fields can only be bound once the
            ' columns exist.
            Me.InitVars()
        Else
            Me.InitClass()
        End If
        ' Fills the tables from the serialized data; this needs the schema above to be in place
        ' first.
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As New System.ComponentModel.CollectionChangeEventHandler(AddressOf SchemaChanged)
        AddHandler Me.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub

    ''' <summary>
    ''' Returns the cached field, which is Nothing after the Usr table has been removed from Tables.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> Public ReadOnly Property Usr() As UsrDataTable
        Get
            Return Me.tableUsr
        End Get
    End Property

    ''' <summary>
    ''' The base clone copies structure into a new DsUser, but its cached fields still need binding
    ''' to the cloned table, which InitVars does.
    ''' </summary>
    Public Overrides Function Clone() As DataSet
        Dim cln As DsUser = CType(MyBase.Clone, DsUser)
        cln.InitVars()
        Return cln
    End Function

    ''' <summary>
    ''' Reports False so the base class does not treat the table collection as needing separate
    ''' serialization.
    ''' </summary>
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return False
    End Function

    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Reset first clears existing tables, so adding a new "Usr" table below cannot clash with one
    ''' of the same name.
    ''' </summary>
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
        Me.Reset()
        Dim ds As DataSet = New DataSet()
        ' Reads both schema and data from the reader into a plain DataSet, which is then merged in
        ' the same way as in the serialization constructor.
        ds.ReadXml(reader)
        If (Not (ds.Tables("Usr")) Is Nothing) Then
            Me.Tables.Add(New UsrDataTable(ds.Tables("Usr")))
        End If
        Me.DataSetName = ds.DataSetName
        Me.Prefix = ds.Prefix
        Me.Namespace = ds.Namespace
        Me.Locale = ds.Locale
        Me.CaseSensitive = ds.CaseSensitive
        Me.EnforceConstraints = ds.EnforceConstraints
        Me.Merge(ds, False, System.Data.MissingSchemaAction.Add)
        Me.InitVars()
    End Sub

    ''' <summary>
    ''' Writes the schema to memory and reads it back as an XmlSchema object.
    ''' </summary>
    Protected Overrides Function GetSchemaSerializable() As System.Xml.Schema.XmlSchema
        Dim stream As New System.IO.MemoryStream()
        Me.WriteXmlSchema(New XmlTextWriter(stream, Nothing))
        ' Rewinds the stream; without this the reader would start at the end and find no schema.
        stream.Position = 0
        Return System.Xml.Schema.XmlSchema.Read(New XmlTextReader(stream), Nothing)
    End Function

    ''' <summary>
    ''' Rebinds cached fields by name after any rebuild, clone or removal; when "Usr" is missing,
    ''' tableUsr becomes Nothing and the table step is skipped.
    ''' </summary>
    Friend Sub InitVars()
        Me.tableUsr = CType(Me.Tables("Usr"), UsrDataTable)
        If (Not (Me.tableUsr) Is Nothing) Then
            Me.tableUsr.InitVars()
        End If
    End Sub

    ''' <summary>
    ''' Builds the fixed schema: dataset name, namespace, a fixed culture, case-insensitive
    ''' comparison and enforced constraints, then the single Usr table.
    ''' </summary>
    Private Sub InitClass()
        Me.DataSetName = "DsUser"
        Me.Prefix = ""
        Me.Namespace = "http://www.tempuri.org/DsUser.xsd"
        Me.Locale = New System.Globalization.CultureInfo("zh-HK")
        ' With CaseSensitive off, string comparisons in the table ignore case, so UserID values
        ' "abc" and "ABC" count as duplicates under the unique key.
        Me.CaseSensitive = False
        Me.EnforceConstraints = True
        Me.tableUsr = New UsrDataTable()
        Me.Tables.Add(Me.tableUsr)
    End Sub

    Private Function ShouldSerializeUsr() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Only removals matter here: after a table is removed, InitVars sets the cached field to
    ''' Nothing, so Usr never returns a table that is no longer in Tables.
    ''' </summary>
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Signature for the four typed row events raised by UsrDataTable.
    ''' </summary>
    Public Delegate Sub UsrRowChangeEventHandler(ByVal sender As Object, ByVal e As UsrRowChangeEvent)

    <System.Diagnostics.DebuggerStepThrough()> Public Class UsrDataTable
        Inherits DataTable
        Implements System.Collections.IEnumerable

        Friend Sub New()
            MyBase.New("Usr")
            Me.InitClass()
        End Sub

        ''' <summary>
        ''' Used when rebuilding from an XML schema; the new table starts with no columns, which
        ''' arrive later through the DataSet merge.
        ''' </summary>
        Friend Sub New(ByVal table As DataTable)
            MyBase.New(table.TableName)
            ' Settings are copied only where the source table differs from its DataSet, so
            ' otherwise the table picks them up from the DataSet that holds it.
            If (Not (table.CaseSensitive = table.DataSet.CaseSensitive)) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (Not (table.Locale.ToString = table.DataSet.Locale.ToString)) Then
                Me.Locale = table.Locale
            End If
            If (Not (table.Namespace = table.DataSet.Namespace)) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
            Me.DisplayExpression = table.DisplayExpression
        End Sub

        ''' <summary>
        ''' Equals Rows.Count.
        ''' </summary>
        <System.ComponentModel.Browsable(False)> Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Friend ReadOnly Property AddressColumn() As DataColumn
            Get
                Return Me.columnAddress
            End Get
        End Property

        Friend ReadOnly Property BalanceColumn() As DataColumn
            Get
                Return Me.columnBalance
            End Get
        End Property

        Friend ReadOnly Property EmailColumn() As DataColumn
            Get
                Return Me.columnEmail
            End Get
        End Property

        Friend ReadOnly Property NameColumn() As DataColumn
            Get
                Return Me.columnName
            End Get
        End Property

        Friend ReadOnly Property PasswColumn() As DataColumn
            Get
                Return Me.columnPassw
            End Get
        End Property

        Friend ReadOnly Property rankColumn() As DataColumn
            Get
                Return Me.columnrank
            End Get
        End Property

        Friend ReadOnly Property TelNoColumn() As DataColumn
            Get
                Return Me.columnTelNo
            End Get
        End Property

        Friend ReadOnly Property UserIDColumn() As DataColumn
            Get
                Return Me.columnUserID
            End Get
        End Property

        ''' <summary>
        ''' Casts by position; an index outside 0 to Count-1 throws from the Rows collection.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As UsrRow
            Get
                Return CType(Me.Rows(index), UsrRow)
            End Get
        End Property

        Public Event UsrRowChanged As UsrRowChangeEventHandler

        Public Event UsrRowDeleted As UsrRowChangeEventHandler

        Public Event UsrRowDeleting As UsrRowChangeEventHandler

        Public Event UsrRowChanging As UsrRowChangeEventHandler

        Public Overloads Sub AddUsrRow(ByVal row As UsrRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Values are assigned by position, so their order must match the column order set in
        ''' InitClass: Address, Balance, Email, Name, Passw, rank, TelNo, UserID.
        ''' </summary>
        Public Overloads Function AddUsrRow(ByVal Address As String, ByVal Balance As Decimal, ByVal Email As String, ByVal Name As String, ByVal Passw As String, ByVal rank As Integer, ByVal TelNo As String, ByVal UserID As String) As UsrRow
            Dim rowUsrRow As UsrRow = CType(Me.NewRow, UsrRow)
            rowUsrRow.ItemArray = New Object() {Address, Balance, Email, Name, Passw, rank, TelNo, UserID}
            ' A duplicate or missing UserID fails here, as the unique key and AllowDBNull rule are
            ' checked when the row is added.
            Me.Rows.Add(rowUsrRow)
            Return rowUsrRow
        End Function

        ''' <summary>
        ''' Works only because InitClass makes UserID the primary key; returns Nothing when no row
        ''' matches.
        ''' </summary>
        Public Function FindByUserID(ByVal UserID As String) As UsrRow
            Return CType(Me.Rows.Find(New Object() {UserID}), UsrRow)
        End Function

        ''' <summary>
        ''' Lets callers loop over the table directly; the items are UsrRow objects.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function

        ''' <summary>
        ''' The base clone builds the copy through CreateInstance, so the cast to UsrDataTable
        ''' holds; InitVars then binds the copy's column fields.
        ''' </summary>
        Public Overrides Function Clone() As DataTable
            Dim cln As UsrDataTable = CType(MyBase.Clone, UsrDataTable)
            cln.InitVars()
            Return cln
        End Function

        ''' <summary>
        ''' Makes base-class copies of the table come out as UsrDataTable rather than a plain
        ''' DataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New UsrDataTable()
        End Function

        ''' <summary>
        ''' Looks up each column by name; a column missing from the table leaves its field as
        ''' Nothing, and row accessors that use it then fail.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnAddress = MyBase.Columns("Address")
            Me.columnBalance = MyBase.Columns("Balance")
            Me.columnEmail = MyBase.Columns("Email")
            Me.columnName = MyBase.Columns("Name")
            Me.columnPassw = MyBase.Columns("Passw")
            Me.columnrank = MyBase.Columns("rank")
            Me.columnTelNo = MyBase.Columns("TelNo")
            Me.columnUserID = MyBase.Columns("UserID")
        End Sub

        Private Sub InitClass()
            Me.columnAddress = New DataColumn("Address", GetType(System.String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnAddress)
            Me.columnBalance = New DataColumn("Balance", GetType(System.Decimal), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnBalance)
            Me.columnEmail = New DataColumn("Email", GetType(System.String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEmail)
            Me.columnName = New DataColumn("Name", GetType(System.String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnPassw = New DataColumn("Passw", GetType(System.String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPassw)
            Me.columnrank = New DataColumn("rank", GetType(System.Int32), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnrank)
            Me.columnTelNo = New DataColumn("TelNo", GetType(System.String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTelNo)
            Me.columnUserID = New DataColumn("UserID", GetType(System.String), Nothing, System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnUserID)
            ' The True argument makes this unique constraint the primary key, which Rows.Find in
            ' FindByUserID relies on.
            Me.Constraints.Add(New UniqueConstraint("Constraint1", New DataColumn() {Me.columnUserID}, True))
            Me.columnUserID.AllowDBNull = False
            Me.columnUserID.Unique = True
        End Sub

        Public Function NewUsrRow() As UsrRow
            Return CType(Me.NewRow, UsrRow)
        End Function

        ''' <summary>
        ''' Makes NewRow produce UsrRow instances, so every cast to UsrRow in this table succeeds.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New UsrRow(builder)
        End Function

        ''' <summary>
        ''' Tells the base table which row class it creates.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(UsrRow)
        End Function

        ''' <summary>
        ''' Runs the base handler first so ordinary RowChanged listeners fire before the typed
        ''' event.
        ''' </summary>
        Protected Overrides Sub OnRowChanged(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            ' Skips building the argument object when nothing is subscribed to the typed event.
            If (Not (Me.UsrRowChangedEvent) Is Nothing) Then
                RaiseEvent UsrRowChanged(Me, New UsrRowChangeEvent(CType(e.Row, UsrRow), e.Action))
            End If

        End Sub

        Protected Overrides Sub OnRowChanging(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.UsrRowChangingEvent) Is Nothing) Then
                RaiseEvent UsrRowChanging(Me, New UsrRowChangeEvent(CType(e.Row, UsrRow), e.Action))
            End If

        End Sub

        Protected Overrides Sub OnRowDeleted(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.UsrRowDeletedEvent) Is Nothing) Then
                RaiseEvent UsrRowDeleted(Me, New UsrRowChangeEvent(CType(e.Row, UsrRow), e.Action))
            End If

        End Sub

        Protected Overrides Sub OnRowDeleting(ByVal e As DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.UsrRowDeletingEvent) Is Nothing) Then
                RaiseEvent UsrRowDeleting(Me, New UsrRowChangeEvent(CType(e.Row, UsrRow), e.Action))
            End If

        End Sub

        ''' <summary>
        ''' Takes the row out of the collection outright rather than marking it deleted.
        ''' </summary>
        Public Sub RemoveUsrRow(ByVal row As UsrRow)
            Me.Rows.Remove(row)
        End Sub

        Private columnAddress As DataColumn

        Private columnBalance As DataColumn

        Private columnEmail As DataColumn

        Private columnName As DataColumn

        Private columnPassw As DataColumn

        Private columnrank As DataColumn

        Private columnTelNo As DataColumn

        Private columnUserID As DataColumn

    End Class

    <System.Diagnostics.DebuggerStepThrough()> Public Class UsrRow
        Inherits DataRow

        ''' <summary>
        ''' Cached at construction so each accessor reaches its column without casting Table every
        ''' time.
        ''' </summary>
        Private tableUsr As UsrDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.tableUsr = CType(Me.Table, UsrDataTable)
        End Sub

        Public Property Address() As String
            Get
                Try
                    ' A null column holds DBNull, which cannot be cast to String; the resulting
                    ' InvalidCastException is rethrown as StrongTypingException, so call
                    ' IsAddressNull first for optional values.
                    Return CType(Me(Me.tableUsr.AddressColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableUsr.AddressColumn) = Value
            End Set
        End Property

        Public Property Balance() As Decimal
            Get
                Try
                    ' For example, a row added with Balance never set holds DBNull here, and the
                    ' getter throws instead of returning 0.
                    Return CType(Me(Me.tableUsr.BalanceColumn), Decimal)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Decimal)
                Me(Me.tableUsr.BalanceColumn) = Value
            End Set
        End Property

        Public Property Email() As String
            Get
                Try
                    Return CType(Me(Me.tableUsr.EmailColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableUsr.EmailColumn) = Value
            End Set
        End Property

        Public Property Name() As String
            Get
                Try
                    Return CType(Me(Me.tableUsr.NameColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableUsr.NameColumn) = Value
            End Set
        End Property

        Public Property Passw() As String
            Get
                Try
                    Return CType(Me(Me.tableUsr.PasswColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableUsr.PasswColumn) = Value
            End Set
        End Property

        Public Property rank() As Integer
            Get
                Try
                    Return CType(Me(Me.tableUsr.rankColumn), Integer)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As Integer)
                Me(Me.tableUsr.rankColumn) = Value
            End Set
        End Property

        Public Property TelNo() As String
            Get
                Try
                    Return CType(Me(Me.tableUsr.TelNoColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("Cannot get value because it is DBNull.", e)
                End Try
            End Get
            Set(ByVal Value As String)
                Me(Me.tableUsr.TelNoColumn) = Value
            End Set
        End Property

        Public Property UserID() As String
            Get
                ' Has no DBNull guard because the column disallows nulls for rows in the table; a
                ' detached row whose UserID was never set can still fail the cast.
                Return CType(Me(Me.tableUsr.UserIDColumn), String)
            End Get
            Set(ByVal Value As String)
                Me(Me.tableUsr.UserIDColumn) = Value
            End Set
        End Property

        ''' <summary>
        ''' Each IsXNull and SetXNull pair works on its own column; none exists for UserID, since
        ''' that column does not accept nulls.
        ''' </summary>
        Public Function IsAddressNull() As Boolean
            Return Me.IsNull(Me.tableUsr.AddressColumn)
        End Function

        Public Sub SetAddressNull()
            ' Writes DBNull, after which the matching typed getter throws until a value is set
            ' again.
            Me(Me.tableUsr.AddressColumn) = System.Convert.DBNull
        End Sub

        Public Function IsBalanceNull() As Boolean
            Return Me.IsNull(Me.tableUsr.BalanceColumn)
        End Function

        Public Sub SetBalanceNull()
            Me(Me.tableUsr.BalanceColumn) = System.Convert.DBNull
        End Sub

        Public Function IsEmailNull() As Boolean
            Return Me.IsNull(Me.tableUsr.EmailColumn)
        End Function

        Public Sub SetEmailNull()
            Me(Me.tableUsr.EmailColumn) = System.Convert.DBNull
        End Sub

        Public Function IsNameNull() As Boolean
            Return Me.IsNull(Me.tableUsr.NameColumn)
        End Function

        Public Sub SetNameNull()
            Me(Me.tableUsr.NameColumn) = System.Convert.DBNull
        End Sub

        Public Function IsPasswNull() As Boolean
            Return Me.IsNull(Me.tableUsr.PasswColumn)
        End Function

        Public Sub SetPasswNull()
            Me(Me.tableUsr.PasswColumn) = System.Convert.DBNull
        End Sub

        Public Function IsrankNull() As Boolean
            Return Me.IsNull(Me.tableUsr.rankColumn)
        End Function

        Public Sub SetrankNull()
            Me(Me.tableUsr.rankColumn) = System.Convert.DBNull
        End Sub

        Public Function IsTelNoNull() As Boolean
            Return Me.IsNull(Me.tableUsr.TelNoColumn)
        End Function

        Public Sub SetTelNoNull()
            Me(Me.tableUsr.TelNoColumn) = System.Convert.DBNull
        End Sub

    End Class

    ''' <summary>
    ''' Event arguments for the typed row events: the row affected and the action the base table
    ''' reported.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> Public Class UsrRowChangeEvent
        Inherits EventArgs

        Private eventRow As UsrRow

        Private eventAction As DataRowAction

        Public Sub New(ByVal row As UsrRow, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As UsrRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Shared by the Usr property, InitVars and InitClass; it is replaced whenever the schema is
    ''' rebuilt or the table is removed.
    ''' </summary>
    Private tableUsr As UsrDataTable

End Class
