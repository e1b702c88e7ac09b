'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
 Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("StatusReportsDataSet"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Public Class StatusReportsDataSet
    Inherits Global.System.Data.DataSet
    
    Private tableRecords As RecordsDataTable
    
    Private tableTemplates As TemplatesDataTable
    
    Private tableTests As TestsDataTable
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    ''' <summary>
    ''' Builds an empty dataset holding the three typed tables. BeginInit and EndInit bracket
    ''' InitClass so the tables and their constraints are set up as one initialization step. The
    ''' SchemaChanged handler is attached only afterwards, on both the table and relation
    ''' collections, so a later removal re-binds the cached table fields.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        ' One delegate instance serves both collections, so the same SchemaChanged logic runs
        ' whether a table or a relation is removed.
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    ''' <summary>
    ''' Deserialization constructor. The base call passes False so the base does not construct the
    ''' schema itself. This constructor then takes one of two paths. In binary form, only the cached
    ''' fields need binding. In the XML-based form, the schema text is rebuilt into typed tables
    ''' before the row data is loaded.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        ' On the binary path the tables come back through their own serialization constructors,
        ' each of which calls its InitVars. InitVars(False) therefore only re-binds the dataset's
        ' three table fields. The handlers are attached and the XML path below is skipped.
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' The schema travels as an XSD string under the "XmlSchema" key, and both remaining
        ' branches parse it from this string.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        ' With IncludeSchema, the schema is first read into a plain scratch DataSet so each known
        ' table can be swapped for its typed class. Otherwise the string is read straight into
        ' this instance.
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            ' The scratch DataSet exists only so its table names and settings can be inspected and
            ' then merged; it is not kept.
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            ' A table is wrapped only when the incoming schema contains it. A missing table is
            ' skipped, and its cached field ends up Nothing after InitVars. The copy constructor
            ' takes table-level settings only, not columns.
            If (Not (ds.Tables("Records")) Is Nothing) Then
                MyBase.Tables.Add(New RecordsDataTable(ds.Tables("Records")))
            End If
            If (Not (ds.Tables("Templates")) Is Nothing) Then
                MyBase.Tables.Add(New TemplatesDataTable(ds.Tables("Templates")))
            End If
            If (Not (ds.Tables("Tests")) Is Nothing) Then
                MyBase.Tables.Add(New TestsDataTable(ds.Tables("Tests")))
            End If
            ' Dataset-level settings are copied before Merge, so the merged tables and constraints
            ' inherit the incoming name, prefix, namespace, locale, case rule and constraint
            ' enforcement.
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' Merge with MissingSchemaAction.Add fills the still column-less typed tables with the
            ' columns, constraints and relations of the scratch DataSet. It must follow the
            ' Tables.Add calls. If it did not, Merge would add plain DataTable objects under these
            ' names, and the casts in InitVars would throw.
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            ' InitVars with its default True re-binds the table fields and every typed table's
            ' column fields. The column fields are still Nothing at this point, because the copy
            ' constructor creates no columns.
            Me.InitVars
        Else
            ' Here the schema string is applied to this instance as-is, without the typed-table
            ' substitution done in the other branch.
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        ' Row data is loaded only after the schema exists on either path, so every value has a
        ' column to land in.
        Me.GetSerializationData(info, context)
        ' The handlers are attached last on this path too, after all table adds have finished.
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    ''' <summary>
    ''' Returns the cached field rather than looking the table up, so it reflects the last InitVars
    ''' call. It can be Nothing when the table was absent from a deserialized schema or was removed.
    ''' Content visibility makes a designer serialize the table's contents instead of replacing the
    ''' instance.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Records() As RecordsDataTable
        Get
            Return Me.tableRecords
        End Get
    End Property
    
    ''' <summary>
    ''' Same cached-field rule as Records, applied to the Templates table.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Templates() As TemplatesDataTable
        Get
            Return Me.tableTemplates
        End Get
    End Property
    
    ''' <summary>
    ''' Same cached-field rule as Records, applied to the Tests table.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property Tests() As TestsDataTable
        Get
            Return Me.tableTests
        End Get
    End Property
    
    ''' <summary>
    ''' Overrides the base mode with a local field that starts at IncludeSchema. When reading,
    ''' ReadXmlSerializable and the serialization constructor ask DetermineSchemaSerializationMode
    ''' instead of this value. So the setting governs how this instance writes itself out.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    ''' <summary>
    ''' Shadows the base property only to hide it from designer serialization. It returns the same
    ''' collection, so adding or removing through it still fires the CollectionChanged handlers.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    ''' <summary>
    ''' Hidden from designer serialization like Tables. InitClass defines no relations, so this
    ''' collection is empty unless a deserialized schema brings some in.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    ''' <summary>
    ''' Lets the base DataSet have the typed schema built on an already-created instance. It repeats
    ''' the constructor's InitClass step inside BeginInit and EndInit, but does not attach the
    ''' SchemaChanged handler.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    ''' <summary>
    ''' The base Clone copies the structure into a new StatusReportsDataSet. InitVars then re-binds
    ''' the clone's cached fields by name to the tables it now holds. The mode is copied because it
    ''' lives in this class's private field, which a fresh instance would reset to IncludeSchema.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As StatusReportsDataSet = CType(MyBase.Clone,StatusReportsDataSet)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    ''' <summary>
    ''' Returning False keeps designers from writing out the Tables collection, because InitClass
    ''' recreates all three tables on every construction.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    ''' <summary>
    ''' Returning False keeps designers from writing out Relations, for the same reason as
    ''' ShouldSerializeTables.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    ''' <summary>
    ''' Reads this dataset from XML for IXmlSerializable. DetermineSchemaSerializationMode inspects
    ''' the reader to decide whether the XML carries its schema inline. The IncludeSchema branch
    ''' mirrors the rebuild done by the serialization constructor.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            ' Reset clears the existing tables first. Without it, the Tables.Add calls below would
            ' fail with a duplicate-name error against the tables InitClass already created under
            ' the same names.
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ' ds.ReadXml reads schema and data together, so the scratch DataSet also holds the
            ' rows, and Merge carries them across.
            ds.ReadXml(reader)
            If (Not (ds.Tables("Records")) Is Nothing) Then
                MyBase.Tables.Add(New RecordsDataTable(ds.Tables("Records")))
            End If
            If (Not (ds.Tables("Templates")) Is Nothing) Then
                MyBase.Tables.Add(New TemplatesDataTable(ds.Tables("Templates")))
            End If
            If (Not (ds.Tables("Tests")) Is Nothing) Then
                MyBase.Tables.Add(New TestsDataTable(ds.Tables("Tests")))
            End If
            ' Same settings copy as in the serialization constructor, done before Merge for the
            ' same reason.
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' Merge adds the columns, constraints and rows to the typed tables. InitVars then
            ' binds the table and column fields.
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            ' Without an inline schema, the XML is read into the existing typed tables. InitVars
            ' afterwards re-binds every cached field in case ReadXml changed the table set.
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    ''' <summary>
    ''' Turns this dataset's schema into an XmlSchema object by a round trip. WriteXmlSchema writes
    ''' the XSD text into memory, and XmlSchema.Read parses it back. GetTypedDataSetSchema and each
    ''' table's GetTypedTableSchema depend on this method.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        ' Rewinding is needed because writing leaves the position at the end; reading from there
        ' would find no schema at all.
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    ''' <summary>
    ''' Parameterless form, used after Merge, Clone, ReadXml and any Remove. It re-binds the table
    ''' fields and also each typed table's column fields.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    ''' <summary>
    ''' Re-reads each typed table by name from MyBase.Tables. A missing name yields Nothing, which
    ''' is why each table's InitVars call is guarded. With initTable False only the dataset's own
    ''' fields are refreshed, for callers whose tables have already bound their columns.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' CType throws InvalidCastException if a table named "Records" exists but is a plain
        ' DataTable rather than a RecordsDataTable. The same holds for the two lookups below.
        Me.tableRecords = CType(MyBase.Tables("Records"),RecordsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableRecords) Is Nothing) Then
                Me.tableRecords.InitVars
            End If
        End If
        Me.tableTemplates = CType(MyBase.Tables("Templates"),TemplatesDataTable)
        If (initTable = true) Then
            If (Not (Me.tableTemplates) Is Nothing) Then
                Me.tableTemplates.InitVars
            End If
        End If
        Me.tableTests = CType(MyBase.Tables("Tests"),TestsDataTable)
        If (initTable = true) Then
            If (Not (Me.tableTests) Is Nothing) Then
                Me.tableTests.InitVars
            End If
        End If
    End Sub
    
    ''' <summary>
    ''' Sets the dataset identity, then creates the three typed tables in the order Records,
    ''' Templates, Tests. Each table's own constructor builds its columns and key, so every table is
    ''' complete when added. No relations are created between the tables, although Records has a
    ''' TestID column and Tests a TemplateID column.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub InitClass()
        Me.DataSetName = "StatusReportsDataSet"
        Me.Prefix = ""
        ' This namespace is also what GetTypedDataSetSchema puts on its xs:any and what each
        ' GetTypedTableSchema fixes as the "namespace" attribute. Both read it from a fresh
        ' instance, so a change here reaches all of them.
        Me.Namespace = "http://tempuri.org/StatusReportsDataSet.xsd"
        Me.EnforceConstraints = true
        ' This assignment goes through the overridden property, so it lands in
        ' _schemaSerializationMode.
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableRecords = New RecordsDataTable()
        MyBase.Tables.Add(Me.tableRecords)
        Me.tableTemplates = New TemplatesDataTable()
        MyBase.Tables.Add(Me.tableTemplates)
        Me.tableTests = New TestsDataTable()
        MyBase.Tables.Add(Me.tableTests)
    End Sub
    
    ''' <summary>
    ''' Designer serialization finds ShouldSerialize methods by the property name they follow.
    ''' Returning False stops the Records property from being written out, since the dataset
    ''' recreates that table itself.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeRecords() As Boolean
        Return false
    End Function
    
    ''' <summary>
    ''' Same designer rule as ShouldSerializeRecords, applied to the Templates property.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeTemplates() As Boolean
        Return false
    End Function
    
    ''' <summary>
    ''' Same designer rule as ShouldSerializeRecords, applied to the Tests property.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeTests() As Boolean
        Return false
    End Function
    
    ''' <summary>
    ''' Handler for CollectionChanged on both Tables and Relations. Only a Remove triggers InitVars;
    ''' adds are ignored, because the code here that adds tables sets or re-binds the fields itself.
    ''' After a table is removed, its cached field becomes Nothing, since the lookup by name no
    ''' longer finds it.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    ''' <summary>
    ''' Schema provider named by XmlSchemaProviderAttribute on the class. It returns a complex type
    ''' containing a single xs:any in the dataset's namespace. It also makes sure the dataset's full
    ''' schema is in xs, adding it only when no schema with the same target namespace and identical
    ''' serialized bytes is already there.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        ' A throwaway instance supplies both the namespace and the schema, so any column change in
        ' the InitClass methods flows into the returned schema automatically.
        Dim ds As StatusReportsDataSet = New StatusReportsDataSet()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        ' An xs:any with this namespace lets the element's content be any element defined by the
        ' dataset's own schema.
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' A duplicate check is needed only when xs already holds schemas for this target
        ' namespace. Otherwise the method falls through to xs.Add.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Try 
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                ' The candidate schema is serialized once into s1. Each existing schema is then
                ' serialized into s2 and compared against it.
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    ' Emptying s2 first stops bytes from the previously compared schema lingering
                    ' and skewing the length test.
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' The length test comes first, since schemas whose serialized forms differ in
                    ' length cannot be identical. Example: s1 holds 1500 bytes and s2 holds 1480,
                    ' so the loop moves straight on to the next schema.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        
                        ' The loop body is empty; the condition does the work. Each test reads one
                        ' byte from each stream, and the loop stops at the end of s1 or at the
                        ' first unequal pair. Example: two 1500-byte streams that first differ at
                        ' byte 200 stop with s1.Position at 201, so they are not treated as a
                        ' match.
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                            
                            
                        Loop
                        ' Reaching the end of s1 counts as a match. The method then returns
                        ' without calling xs.Add, so xs keeps a single copy of the schema.
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                ' The Finally block runs on every exit, including the early Return above, and
                ' closes both memory streams.
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        ' Reached when xs had no schema for the namespace or none of them compared equal.
        xs.Add(dsSchema)
        Return type
    End Function
    
    ''' <summary>
    ''' Handler signature for the four typed Records row events. Subscribers receive a RecordsRow
    ''' directly instead of casting a plain DataRow.
    ''' </summary>
    Public Delegate Sub RecordsRowChangeEventHandler(ByVal sender As Object, ByVal e As RecordsRowChangeEvent)
    
    ''' <summary>
    ''' Handler signature for the typed Templates row events, carrying a TemplatesRow.
    ''' </summary>
    Public Delegate Sub TemplatesRowChangeEventHandler(ByVal sender As Object, ByVal e As TemplatesRowChangeEvent)
    
    ''' <summary>
    ''' Handler signature for the typed Tests row events, carrying a TestsRow.
    ''' </summary>
    Public Delegate Sub TestsRowChangeEventHandler(ByVal sender As Object, ByVal e As TestsRowChangeEvent)
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Public Class RecordsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Primary key column. InitClass makes it a non-null, unique, auto-incrementing Integer
        ''' that counts down from -1.
        ''' </summary>
        Private columnID As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Integer column with no constraint tying it to the Tests table, so any value or DBNull is
        ''' accepted.
        ''' </summary>
        Private columnTestID As Global.System.Data.DataColumn
        
        Private columnSource As Global.System.Data.DataColumn
        
        Private columnIP As Global.System.Data.DataColumn
        
        Private columnPanelID As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Holds the column named Loop. The typed members are named LoopColumn and _Loop because
        ''' Loop is a reserved word in Visual Basic.
        ''' </summary>
        Private columnLoop As Global.System.Data.DataColumn
        
        Private columnCode As Global.System.Data.DataColumn
        
        Private columnDeviceType As Global.System.Data.DataColumn
        
        Private columnDescription As Global.System.Data.DataColumn
        
        Private columnLocation As Global.System.Data.DataColumn
        
        Private columnStatus As Global.System.Data.DataColumn
        
        Private columnStatusTime As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Stored here as a String of at most 50 characters. In TestsDataTable the column of the
        ''' same name is a Date.
        ''' </summary>
        Private columnTestDate As Global.System.Data.DataColumn
        
        Private columnResult As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Creates an empty Records table. TableName is set before InitClass, and BeginInit and
        ''' EndInit wrap the column and constraint setup.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Records"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Copy constructor used when rebuilding from a deserialized plain table. It takes only
        ''' table-level settings; columns, rows and constraints arrive later through Merge.
        ''' table.DataSet must not be Nothing, because every comparison below reads it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            ' CaseSensitive, Locale and Namespace are copied only when the source table overrides
            ' its DataSet's value. Leaving them unset keeps them inherited from whichever dataset
            ' this table joins.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            ' Locales are compared through their ToString form, meaning the culture name, rather
            ' than by object identity.
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        ''' <summary>
        ''' Serialization constructor. The base restores the columns and rows, and because InitClass
        ''' does not run on this path, InitVars binds the column fields by name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        ''' <summary>
        ''' The column accessors return the fields set by InitClass or InitVars. RecordsRow goes
        ''' through them on every get and set, so a field left Nothing makes that row property fail.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TestIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTestID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SourceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSource
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIP
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PanelIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPanelID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property LoopColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLoop
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property CodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCode
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DeviceTypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDeviceType
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescription
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property LocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLocation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property StatusColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatus
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property StatusTimeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStatusTime
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TestDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTestDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ResultColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnResult
            End Get
        End Property
        
        ''' <summary>
        ''' Mirrors Rows.Count. Browsable(False) keeps it out of property grids.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' Indexes into Rows and casts to RecordsRow. The cast holds because NewRowFromBuilder
        ''' makes every row of this table a RecordsRow. An index outside 0 to Count - 1 fails inside
        ''' Rows.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As RecordsRow
            Get
                Return CType(Me.Rows(index),RecordsRow)
            End Get
        End Property
        
        ''' <summary>
        ''' The four events are raised by the OnRow overrides below, after the base events, and only
        ''' when at least one handler is attached.
        ''' </summary>
        Public Event RecordsRowChanging As RecordsRowChangeEventHandler
        
        Public Event RecordsRowChanged As RecordsRowChangeEventHandler
        
        Public Event RecordsRowDeleting As RecordsRowChangeEventHandler
        
        Public Event RecordsRowDeleted As RecordsRowChangeEventHandler
        
        ''' <summary>
        ''' Adds a row built with NewRecordsRow. Rows.Add rejects a row that belongs to another
        ''' table or has already been added.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddRecordsRow(ByVal row As RecordsRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Builds and adds a row from values given in column order, leaving out ID. Example: on a
        ''' new empty table, the first call yields ID -1 and the second -2. A string longer than its
        ''' column's MaxLength, such as a 6-character PanelID, raises an exception instead of being
        ''' truncated.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddRecordsRow( _
                    ByVal TestID As Integer,  _
                    ByVal Source As String,  _
                    ByVal IP As String,  _
                    ByVal PanelID As String,  _
                    ByVal _Loop As String,  _
                    ByVal Code As String,  _
                    ByVal DeviceType As String,  _
                    ByVal Description As String,  _
                    ByVal Location As String,  _
                    ByVal Status As String,  _
                    ByVal StatusTime As String,  _
                    ByVal TestDate As String,  _
                    ByVal Result As String) As RecordsRow
            Dim rowRecordsRow As RecordsRow = CType(Me.NewRow,RecordsRow)
            ' The slot order must match the column order in InitClass exactly: ID, TestID, Source,
            ' IP, PanelID, Loop, Code, DeviceType, Description, Location, Status, StatusTime,
            ' TestDate, Result. The ID slot is Nothing, which ItemArray treats as no value given,
            ' so the auto-increment value assigned by NewRow stays.
            Dim columnValuesArray() As Object = New Object() {Nothing, TestID, Source, IP, PanelID, _Loop, Code, DeviceType, Description, Location, Status, StatusTime, TestDate, Result}
            rowRecordsRow.ItemArray = columnValuesArray
            ' Rows.Add enforces the unique key on ID. The row comes back already attached to the
            ' table.
            Me.Rows.Add(rowRecordsRow)
            Return rowRecordsRow
        End Function
        
        ''' <summary>
        ''' Looks a row up by the primary key declared by Constraint1 and returns Nothing when no
        ''' row has that ID. Example: after two AddRecordsRow calls on an empty table, FindByID(-2)
        ''' returns the second row.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByID(ByVal ID As Integer) As RecordsRow
            Return CType(Me.Rows.Find(New Object() {ID}),RecordsRow)
        End Function
        
        ''' <summary>
        ''' Yields the rows as Object. A For Each loop declared As RecordsRow casts each element,
        ''' which holds because every row here is a RecordsRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' After the base Clone, InitVars points the clone's column fields at the clone's own
        ''' columns rather than at this table's.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As RecordsDataTable = CType(MyBase.Clone,RecordsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Lets base operations that need a new instance of this table, such as Clone, produce a
        ''' RecordsDataTable instead of a plain DataTable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New RecordsDataTable()
        End Function
        
        ''' <summary>
        ''' Re-binds every column field by name after the column set came from somewhere other than
        ''' InitClass, such as Merge or deserialization. A missing column leaves its field Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnTestID = MyBase.Columns("TestID")
            Me.columnSource = MyBase.Columns("Source")
            Me.columnIP = MyBase.Columns("IP")
            Me.columnPanelID = MyBase.Columns("PanelID")
            Me.columnLoop = MyBase.Columns("Loop")
            Me.columnCode = MyBase.Columns("Code")
            Me.columnDeviceType = MyBase.Columns("DeviceType")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnLocation = MyBase.Columns("Location")
            Me.columnStatus = MyBase.Columns("Status")
            Me.columnStatusTime = MyBase.Columns("StatusTime")
            Me.columnTestDate = MyBase.Columns("TestDate")
            Me.columnResult = MyBase.Columns("Result")
        End Sub
        
        ''' <summary>
        ''' Defines the columns in the order that fixes the ItemArray and AddRecordsRow slot
        ''' positions, then adds the key and the length limits. MappingType.Element writes each
        ''' value as an XML child element rather than as an attribute.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnTestID = New Global.System.Data.DataColumn("TestID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTestID)
            Me.columnSource = New Global.System.Data.DataColumn("Source", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSource)
            Me.columnIP = New Global.System.Data.DataColumn("IP", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIP)
            Me.columnPanelID = New Global.System.Data.DataColumn("PanelID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPanelID)
            Me.columnLoop = New Global.System.Data.DataColumn("Loop", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            ' These extended properties record the mapping of the Loop column to the names
            ' LoopColumn, columnLoop and Loop. They are needed because the row property is called
            ' _Loop instead.
            Me.columnLoop.ExtendedProperties.Add("Generator_ColumnPropNameInTable", "LoopColumn")
            Me.columnLoop.ExtendedProperties.Add("Generator_ColumnVarNameInTable", "columnLoop")
            Me.columnLoop.ExtendedProperties.Add("Generator_UserColumnName", "Loop")
            MyBase.Columns.Add(Me.columnLoop)
            Me.columnCode = New Global.System.Data.DataColumn("Code", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCode)
            Me.columnDeviceType = New Global.System.Data.DataColumn("DeviceType", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDeviceType)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnLocation = New Global.System.Data.DataColumn("Location", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLocation)
            Me.columnStatus = New Global.System.Data.DataColumn("Status", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStatus)
            Me.columnStatusTime = New Global.System.Data.DataColumn("StatusTime", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStatusTime)
            Me.columnTestDate = New Global.System.Data.DataColumn("TestDate", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTestDate)
            Me.columnResult = New Global.System.Data.DataColumn("Result", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnResult)
            ' Passing True for isPrimaryKey makes ID the table's primary key, which Rows.Find and
            ' so FindByID require.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            ' Auto-increment runs downward: seed -1 and step -1 give -1, -2, -3 for successive new
            ' rows, so IDs created in this table are negative.
            Me.columnID.AutoIncrement = true
            Me.columnID.AutoIncrementSeed = -1
            Me.columnID.AutoIncrementStep = -1
            ' ID may never be DBNull, and auto-increment fills it, so new rows always carry an ID.
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
            ' MaxLength is checked whenever a string value is set. For example, PanelID accepts at
            ' most 5 characters, Code and Result at most 10, and Status at most 255.
            Me.columnSource.MaxLength = 50
            Me.columnIP.MaxLength = 20
            Me.columnPanelID.MaxLength = 5
            Me.columnLoop.MaxLength = 50
            Me.columnCode.MaxLength = 10
            Me.columnDeviceType.MaxLength = 30
            Me.columnDescription.MaxLength = 50
            Me.columnLocation.MaxLength = 50
            Me.columnStatus.MaxLength = 255
            Me.columnStatusTime.MaxLength = 50
            Me.columnTestDate.MaxLength = 50
            Me.columnResult.MaxLength = 10
        End Sub
        
        ''' <summary>
        ''' Returns a detached row holding defaults and a fresh auto-increment ID. It joins the
        ''' table only through AddRecordsRow(row).
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewRecordsRow() As RecordsRow
            Return CType(Me.NewRow,RecordsRow)
        End Function
        
        ''' <summary>
        ''' Called by the base whenever a row is created, so NewRow returns a RecordsRow. The casts
        ''' in Item, FindByID and NewRecordsRow depend on this.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New RecordsRow(builder)
        End Function
        
        ''' <summary>
        ''' Reports to the base which row class this table holds, for when the base creates typed
        ''' row arrays.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(RecordsRow)
        End Function
        
        ''' <summary>
        ''' The base handler runs first, so plain RowChanged subscribers see the change before typed
        ''' ones. RecordsRowChangedEvent is the event's backing field and stays Nothing until a
        ''' handler is attached, so no event args are built otherwise.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.RecordsRowChangedEvent) Is Nothing) Then
                RaiseEvent RecordsRowChanged(Me, New RecordsRowChangeEvent(CType(e.Row,RecordsRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Same pattern for RowChanging. An exception thrown by a typed handler here propagates out
        ''' of the change attempt and stops it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.RecordsRowChangingEvent) Is Nothing) Then
                RaiseEvent RecordsRowChanging(Me, New RecordsRowChangeEvent(CType(e.Row,RecordsRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Same pattern for RowDeleted; by this point the row is in its deleted state, so reading
        ''' its current values fails.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.RecordsRowDeletedEvent) Is Nothing) Then
                RaiseEvent RecordsRowDeleted(Me, New RecordsRowChangeEvent(CType(e.Row,RecordsRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Same pattern for RowDeleting, which runs while the row's values are still readable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.RecordsRowDeletingEvent) Is Nothing) Then
                RaiseEvent RecordsRowDeleting(Me, New RecordsRowChangeEvent(CType(e.Row,RecordsRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Removes and detaches the row outright. Delete, by contrast, only marks a row for
        ''' deletion.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveRecordsRow(ByVal row As RecordsRow)
            Me.Rows.Remove(row)
        End Sub
        
        ''' <summary>
        ''' Schema provider for this table alone. The returned complex type allows any number of
        ''' inline schema elements followed by one diffgram element, both checked laxly. It also
        ''' pins the namespace and table-type attributes. The dataset schema is added to xs with the
        ''' same duplicate check as GetTypedDataSetSchema.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As StatusReportsDataSet = New StatusReportsDataSet()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            ' any1 admits zero to unbounded elements from the XML Schema namespace;
            ' Decimal.MaxValue as MaxOccurs means unbounded.
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            ' any2 requires one element from the diffgram namespace. MaxOccurs is left at its
            ' default, so the count is exactly one.
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            ' Fixed attribute values: namespace must equal ds.Namespace, and tableTypeName names
            ' this table class, so a reader can map the XML back to RecordsDataTable.
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "RecordsDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            ' Every table shares the dataset's single target namespace. After the first provider
            ' adds the schema, later calls find a byte-identical copy and skip the add.
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Public Class TemplatesDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Primary key column. Unlike Records, it has no auto-increment, so every row must be given
        ''' an ID by the caller.
        ''' </summary>
        Private columnID As Global.System.Data.DataColumn
        
        Private columnName As Global.System.Data.DataColumn
        
        Private columnDescription As Global.System.Data.DataColumn
        
        Private columnFilter1 As Global.System.Data.DataColumn
        
        Private columnFilter2 As Global.System.Data.DataColumn
        
        Private columnFilter3 As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Level, StartID and EndID are Byte columns, so each holds 0 to 255.
        ''' </summary>
        Private columnLevel As Global.System.Data.DataColumn
        
        Private columnStartID As Global.System.Data.DataColumn
        
        Private columnEndID As Global.System.Data.DataColumn
        
        Private columnPath As Global.System.Data.DataColumn
        
        Private columnSelection As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' RunOptions and FilterOptions are Short columns.
        ''' </summary>
        Private columnRunOptions As Global.System.Data.DataColumn
        
        Private columnFilterOptions As Global.System.Data.DataColumn
        
        Private columnSiteCode As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Creates an empty Templates table: name first, then InitClass inside BeginInit and
        ''' EndInit.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Templates"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Same copy-constructor rules as RecordsDataTable: table-level settings only, and the
        ''' source table must belong to a DataSet.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            ' These settings are copied only when the source table overrides its DataSet's value;
            ' otherwise they stay inherited from the dataset.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        ''' <summary>
        ''' The base restores the structure and rows, then InitVars binds the column fields by name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        ''' <summary>
        ''' The TemplatesRow properties read these accessors on every access, so they must be bound
        ''' by InitClass or InitVars first.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property DescriptionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDescription
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Filter1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFilter1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Filter2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFilter2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Filter3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnFilter3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property LevelColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnLevel
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property StartIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnStartID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property EndIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnEndID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PathColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPath
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SelectionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSelection
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property RunOptionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRunOptions
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property FilterOptionsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFilterOptions
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SiteCodeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSiteCode
            End Get
        End Property
        
        ''' <summary>
        ''' Mirrors Rows.Count and is hidden from property grids.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' The cast holds because NewRowFromBuilder makes every row here a TemplatesRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As TemplatesRow
            Get
                Return CType(Me.Rows(index),TemplatesRow)
            End Get
        End Property
        
        ''' <summary>
        ''' Raised by the OnRow overrides below, after the base events, only when a handler is
        ''' attached.
        ''' </summary>
        Public Event TemplatesRowChanging As TemplatesRowChangeEventHandler
        
        Public Event TemplatesRowChanged As TemplatesRowChangeEventHandler
        
        Public Event TemplatesRowDeleting As TemplatesRowChangeEventHandler
        
        Public Event TemplatesRowDeleted As TemplatesRowChangeEventHandler
        
        ''' <summary>
        ''' Adds a row obtained from NewTemplatesRow. Its ID must have been set first, because the
        ''' column forbids DBNull.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddTemplatesRow(ByVal row As TemplatesRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Builds and adds a row. The ID comes from the caller here, since this table has no
        ''' auto-increment. Byte and Short parameters narrow the accepted range before the value
        ''' reaches the row. Example: calling it twice with ID 7 fails on the second Rows.Add under
        ''' the unique key.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddTemplatesRow( _
                    ByVal ID As Integer,  _
                    ByVal Name As String,  _
                    ByVal Description As String,  _
                    ByVal Filter1 As String,  _
                    ByVal Filter2 As String,  _
                    ByVal Filter3 As String,  _
                    ByVal Level As Byte,  _
                    ByVal StartID As Byte,  _
                    ByVal EndID As Byte,  _
                    ByVal Path As String,  _
                    ByVal Selection As String,  _
                    ByVal RunOptions As Short,  _
                    ByVal FilterOptions As Short,  _
                    ByVal SiteCode As Integer) As TemplatesRow
            Dim rowTemplatesRow As TemplatesRow = CType(Me.NewRow,TemplatesRow)
            ' The slot order follows InitClass: ID, Name, Description, Filter1, Filter2, Filter3,
            ' Level, StartID, EndID, Path, Selection, RunOptions, FilterOptions, SiteCode.
            Dim columnValuesArray() As Object = New Object() {ID, Name, Description, Filter1, Filter2, Filter3, Level, StartID, EndID, Path, Selection, RunOptions, FilterOptions, SiteCode}
            rowTemplatesRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowTemplatesRow)
            Return rowTemplatesRow
        End Function
        
        ''' <summary>
        ''' Uses the primary key from Constraint1 and returns Nothing when no row has that ID.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByID(ByVal ID As Integer) As TemplatesRow
            Return CType(Me.Rows.Find(New Object() {ID}),TemplatesRow)
        End Function
        
        ''' <summary>
        ''' Yields the rows as Object; each one is a TemplatesRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' After the base Clone, InitVars binds the clone's column fields to its own columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As TemplatesDataTable = CType(MyBase.Clone,TemplatesDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Lets base operations such as Clone create a TemplatesDataTable instead of a plain
        ''' DataTable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TemplatesDataTable()
        End Function
        
        ''' <summary>
        ''' Re-binds the fourteen column fields by name; a missing column leaves its field Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnName = MyBase.Columns("Name")
            Me.columnDescription = MyBase.Columns("Description")
            Me.columnFilter1 = MyBase.Columns("Filter1")
            Me.columnFilter2 = MyBase.Columns("Filter2")
            Me.columnFilter3 = MyBase.Columns("Filter3")
            Me.columnLevel = MyBase.Columns("Level")
            Me.columnStartID = MyBase.Columns("StartID")
            Me.columnEndID = MyBase.Columns("EndID")
            Me.columnPath = MyBase.Columns("Path")
            Me.columnSelection = MyBase.Columns("Selection")
            Me.columnRunOptions = MyBase.Columns("RunOptions")
            Me.columnFilterOptions = MyBase.Columns("FilterOptions")
            Me.columnSiteCode = MyBase.Columns("SiteCode")
        End Sub
        
        ''' <summary>
        ''' The column order defines the ItemArray positions used by AddTemplatesRow. Only ID gets a
        ''' key constraint, and only the String columns get length limits.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnDescription = New Global.System.Data.DataColumn("Description", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDescription)
            Me.columnFilter1 = New Global.System.Data.DataColumn("Filter1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFilter1)
            Me.columnFilter2 = New Global.System.Data.DataColumn("Filter2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFilter2)
            Me.columnFilter3 = New Global.System.Data.DataColumn("Filter3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFilter3)
            Me.columnLevel = New Global.System.Data.DataColumn("Level", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnLevel)
            Me.columnStartID = New Global.System.Data.DataColumn("StartID", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnStartID)
            Me.columnEndID = New Global.System.Data.DataColumn("EndID", GetType(Byte), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnEndID)
            Me.columnPath = New Global.System.Data.DataColumn("Path", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPath)
            Me.columnSelection = New Global.System.Data.DataColumn("Selection", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSelection)
            Me.columnRunOptions = New Global.System.Data.DataColumn("RunOptions", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRunOptions)
            Me.columnFilterOptions = New Global.System.Data.DataColumn("FilterOptions", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFilterOptions)
            Me.columnSiteCode = New Global.System.Data.DataColumn("SiteCode", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSiteCode)
            ' Primary key on ID, which FindByID relies on.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
            ' Length limits take effect when a value is set. For example, Description accepts up
            ' to 100 characters, Path up to 255, and Selection a far larger limit than any other
            ' column.
            Me.columnName.MaxLength = 50
            Me.columnDescription.MaxLength = 100
            Me.columnFilter1.MaxLength = 50
            Me.columnFilter2.MaxLength = 50
            Me.columnFilter3.MaxLength = 50
            Me.columnPath.MaxLength = 255
            Me.columnSelection.MaxLength = 536870910
        End Sub
        
        ''' <summary>
        ''' Returns a detached row whose ID is still DBNull. Set ID before adding the row, because
        ''' the column forbids nulls.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewTemplatesRow() As TemplatesRow
            Return CType(Me.NewRow,TemplatesRow)
        End Function
        
        ''' <summary>
        ''' Makes NewRow return a TemplatesRow, which every cast in this class depends on.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TemplatesRow(builder)
        End Function
        
        ''' <summary>
        ''' Reports TemplatesRow as the row class to the base.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TemplatesRow)
        End Function
        
        ''' <summary>
        ''' The base event runs first, then the typed event if any handler is attached.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.TemplatesRowChangedEvent) Is Nothing) Then
                RaiseEvent TemplatesRowChanged(Me, New TemplatesRowChangeEvent(CType(e.Row,TemplatesRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Typed RowChanging, raised after the base handler. An exception thrown here stops the
        ''' change.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.TemplatesRowChangingEvent) Is Nothing) Then
                RaiseEvent TemplatesRowChanging(Me, New TemplatesRowChangeEvent(CType(e.Row,TemplatesRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Typed RowDeleted; the row is already marked deleted when it fires.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.TemplatesRowDeletedEvent) Is Nothing) Then
                RaiseEvent TemplatesRowDeleted(Me, New TemplatesRowChangeEvent(CType(e.Row,TemplatesRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Typed RowDeleting; it fires while the row's values are still readable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.TemplatesRowDeletingEvent) Is Nothing) Then
                RaiseEvent TemplatesRowDeleting(Me, New TemplatesRowChangeEvent(CType(e.Row,TemplatesRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Removes and detaches the row, rather than marking it deleted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveTemplatesRow(ByVal row As TemplatesRow)
            Me.Rows.Remove(row)
        End Sub
        
        ''' <summary>
        ''' Same schema-provider pattern as RecordsDataTable. The only difference is that the fixed
        ''' tableTypeName is TemplatesDataTable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As StatusReportsDataSet = New StatusReportsDataSet()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "TemplatesDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            ' Adds the shared dataset schema to xs unless a byte-identical copy is already there,
            ' as GetTypedDataSetSchema does.
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0"),  _
     Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Public Class TestsDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Primary key column. It has no auto-increment, so callers supply the ID.
        ''' </summary>
        Private columnID As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Integer column with no relation enforced to the Templates table.
        ''' </summary>
        Private columnTemplateID As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' A Date column here, whereas the Records table keeps its TestDate as text.
        ''' </summary>
        Private columnTestDate As Global.System.Data.DataColumn
        
        Private columnName As Global.System.Data.DataColumn
        
        Private columnNotes As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' Creates an empty Tests table: name first, then InitClass inside BeginInit and EndInit.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "Tests"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Copies table-level settings only. The source table must belong to a DataSet, and its
        ''' columns arrive later through Merge.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            ' CaseSensitive, Locale and Namespace are copied only when they differ from the source
            ' table's dataset.
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        ''' <summary>
        ''' The base restores the structure and rows, then InitVars binds the five column fields.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        ''' <summary>
        ''' TestsRow properties resolve their columns through these accessors.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TemplateIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTemplateID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property TestDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTestDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NotesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnNotes
            End Get
        End Property
        
        ''' <summary>
        ''' Mirrors Rows.Count and is hidden from property grids.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' The cast holds because every row here is built by NewRowFromBuilder as a TestsRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As TestsRow
            Get
                Return CType(Me.Rows(index),TestsRow)
            End Get
        End Property
        
        ''' <summary>
        ''' Raised by the OnRow overrides below only when a handler is attached.
        ''' </summary>
        Public Event TestsRowChanging As TestsRowChangeEventHandler
        
        Public Event TestsRowChanged As TestsRowChangeEventHandler
        
        Public Event TestsRowDeleting As TestsRowChangeEventHandler
        
        Public Event TestsRowDeleted As TestsRowChangeEventHandler
        
        ''' <summary>
        ''' Adds a row from NewTestsRow; its ID must already be set.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddTestsRow(ByVal row As TestsRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Builds and adds a row. The caller supplies ID, and a repeated ID is rejected by the
        ''' unique key. The slots follow InitClass: ID, TemplateID, TestDate, Name, Notes.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddTestsRow(ByVal ID As Integer, ByVal TemplateID As Integer, ByVal TestDate As Date, ByVal Name As String, ByVal Notes As String) As TestsRow
            Dim rowTestsRow As TestsRow = CType(Me.NewRow,TestsRow)
            Dim columnValuesArray() As Object = New Object() {ID, TemplateID, TestDate, Name, Notes}
            rowTestsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowTestsRow)
            Return rowTestsRow
        End Function
        
        ''' <summary>
        ''' Looks a row up by primary key and returns Nothing when the ID is absent.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function FindByID(ByVal ID As Integer) As TestsRow
            Return CType(Me.Rows.Find(New Object() {ID}),TestsRow)
        End Function
        
        ''' <summary>
        ''' Yields the rows as Object; each one is a TestsRow.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            Return Me.Rows.GetEnumerator
        End Function
        
        ''' <summary>
        ''' After the base Clone, InitVars binds the clone's column fields to its own columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As TestsDataTable = CType(MyBase.Clone,TestsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Lets base operations such as Clone create a TestsDataTable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New TestsDataTable()
        End Function
        
        ''' <summary>
        ''' Re-binds the five column fields by name; a missing column leaves its field Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnTemplateID = MyBase.Columns("TemplateID")
            Me.columnTestDate = MyBase.Columns("TestDate")
            Me.columnName = MyBase.Columns("Name")
            Me.columnNotes = MyBase.Columns("Notes")
        End Sub
        
        ''' <summary>
        ''' Five columns in ItemArray order, with ID as a unique non-null key. Name is limited to 50
        ''' characters and Notes to 200.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnTemplateID = New Global.System.Data.DataColumn("TemplateID", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTemplateID)
            Me.columnTestDate = New Global.System.Data.DataColumn("TestDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTestDate)
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnNotes = New Global.System.Data.DataColumn("Notes", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnNotes)
            ' Primary key on ID, required by FindByID.
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnID}, true))
            Me.columnID.AllowDBNull = false
            Me.columnID.Unique = true
            Me.columnName.MaxLength = 50
            Me.columnNotes.MaxLength = 200
        End Sub
        
        ''' <summary>
        ''' Returns a detached row whose ID is still DBNull until the caller sets it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewTestsRow() As TestsRow
            Return CType(Me.NewRow,TestsRow)
        End Function
        
        ''' <summary>
        ''' Makes NewRow return a TestsRow for the casts used in this class.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New TestsRow(builder)
        End Function
        
        ''' <summary>
        ''' Reports TestsRow as the row class to the base.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(TestsRow)
        End Function
        
        ''' <summary>
        ''' The base event runs first, then the typed event if any handler is attached.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.TestsRowChangedEvent) Is Nothing) Then
                RaiseEvent TestsRowChanged(Me, New TestsRowChangeEvent(CType(e.Row,TestsRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Typed RowChanging; an exception thrown by a handler stops the change.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.TestsRowChangingEvent) Is Nothing) Then
                RaiseEvent TestsRowChanging(Me, New TestsRowChangeEvent(CType(e.Row,TestsRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Typed RowDeleted, fired after the row is marked deleted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.TestsRowDeletedEvent) Is Nothing) Then
                RaiseEvent TestsRowDeleted(Me, New TestsRowChangeEvent(CType(e.Row,TestsRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Typed RowDeleting, fired while the row's values are still readable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.TestsRowDeletingEvent) Is Nothing) Then
                RaiseEvent TestsRowDeleting(Me, New TestsRowChangeEvent(CType(e.Row,TestsRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Removes and detaches the row rather than marking it deleted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveTestsRow(ByVal row As TestsRow)
            Me.Rows.Remove(row)
        End Sub
        
        ''' <summary>
        ''' Same schema-provider pattern as RecordsDataTable, with the fixed tableTypeName set to
        ''' TestsDataTable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As StatusReportsDataSet = New StatusReportsDataSet()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "TestsDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            ' Adds the shared dataset schema to xs unless a byte-identical copy is already
            ' present.
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class RecordsRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' The owning table, cached at construction so each property reaches its column objects
        ''' directly rather than by name.
        ''' </summary>
        Private tableRecords As RecordsDataTable
        
        ''' <summary>
        ''' Rows are created only through the table's NewRowFromBuilder. The builder ties the row to
        ''' its table, so Me.Table is already the RecordsDataTable when it is cast.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableRecords = CType(Me.Table,RecordsDataTable)
        End Sub
        
        ''' <summary>
        ''' There is no DBNull translation here. The column forbids nulls and auto-increment fills
        ''' it, so the Integer cast normally succeeds.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ID() As Integer
            Get
                Return CType(Me(Me.tableRecords.IDColumn),Integer)
            End Get
            Set
                Me(Me.tableRecords.IDColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' The getter casts the stored object. When the column holds DBNull, the cast raises
        ''' InvalidCastException, which is rethrown as StrongTypingException with the original as
        ''' inner exception. Call IsTestIDNull first to avoid it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TestID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableRecords.TestIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TestID' in table 'Records' is DBNull.", e)
                End Try
            End Get
            Set
                ' Storing through the row indexer triggers the table's change events, and the new
                ' value is checked against the column's type.
                Me(Me.tableRecords.TestIDColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same translation for a String column. The Visual Basic conversion from DBNull to String
        ''' raises InvalidCastException, so an empty column never reads back as Nothing or an empty
        ''' string.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Source() As String
            Get
                Try 
                    Return CType(Me(Me.tableRecords.SourceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Source' in table 'Records' is DBNull.", e)
                End Try
            End Get
            Set
                ' Values longer than 50 characters are rejected at this assignment.
                Me(Me.tableRecords.SourceColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property IP() As String
            Get
                Try 
                    Return CType(Me(Me.tableRecords.IPColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IP' in table 'Records' is DBNull.", e)
                End Try
            End Get
            Set
                ' The IP column accepts up to 20 characters.
                Me(Me.tableRecords.IPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property PanelID() As String
            Get
                Try 
                    Return CType(Me(Me.tableRecords.PanelIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PanelID' in table 'Records' is DBNull.", e)
                End Try
            End Get
            Set
                ' PanelID accepts at most 5 characters, so for example "123456" is rejected here.
                Me(Me.tableRecords.PanelIDColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Named _Loop because Loop is reserved in Visual Basic; it reads and writes the column
        ''' named Loop.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property _Loop() As String
            Get
                Try 
                    Return CType(Me(Me.tableRecords.LoopColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Loop' in table 'Records' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRecords.LoopColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Code() As String
            Get
                Try 
                    Return CType(Me(Me.tableRecords.CodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Code' in table 'Records' is DBNull.", e)
                End Try
            End Get
            Set
                ' Code accepts up to 10 characters.
                Me(Me.tableRecords.CodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property DeviceType() As String
            Get
                Try 
                    Return CType(Me(Me.tableRecords.DeviceTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DeviceType' in table 'Records' is DBNull.", e)
                End Try
            End Get
            Set
                ' DeviceType accepts up to 30 characters.
                Me(Me.tableRecords.DeviceTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Description() As String
            Get
                Try 
                    Return CType(Me(Me.tableRecords.DescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Description' in table 'Records' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRecords.DescriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Location() As String
            Get
                Try 
                    Return CType(Me(Me.tableRecords.LocationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Location' in table 'Records' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRecords.LocationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Status() As String
            Get
                Try 
                    Return CType(Me(Me.tableRecords.StatusColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Status' in table 'Records' is DBNull.", e)
                End Try
            End Get
            Set
                ' Status has the widest limit in this table, 255 characters.
                Me(Me.tableRecords.StatusColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property StatusTime() As String
            Get
                Try 
                    Return CType(Me(Me.tableRecords.StatusTimeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StatusTime' in table 'Records' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRecords.StatusTimeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returns the stored text unchanged; no date parsing takes place.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TestDate() As String
            Get
                Try 
                    Return CType(Me(Me.tableRecords.TestDateColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TestDate' in table 'Records' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableRecords.TestDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Result() As String
            Get
                Try 
                    Return CType(Me(Me.tableRecords.ResultColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Result' in table 'Records' is DBNull.", e)
                End Try
            End Get
            Set
                ' Result accepts up to 10 characters.
                Me(Me.tableRecords.ResultColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Checks the cached column for DBNull. A new row holds DBNull in this column until a value
        ''' is set.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTestIDNull() As Boolean
            Return Me.IsNull(Me.tableRecords.TestIDColumn)
        End Function
        
        ''' <summary>
        ''' Stores DBNull; afterwards the TestID getter throws StrongTypingException until a value
        ''' is set again.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTestIDNull()
            Me(Me.tableRecords.TestIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Returns True while Source holds DBNull, which is when the Source getter would throw.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSourceNull() As Boolean
            Return Me.IsNull(Me.tableRecords.SourceColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSourceNull()
            Me(Me.tableRecords.SourceColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsIPNull() As Boolean
            Return Me.IsNull(Me.tableRecords.IPColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetIPNull()
            Me(Me.tableRecords.IPColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPanelIDNull() As Boolean
            Return Me.IsNull(Me.tableRecords.PanelIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPanelIDNull()
            Me(Me.tableRecords.PanelIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' The null helpers for the Loop column carry the same underscore as the _Loop property.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Is_LoopNull() As Boolean
            Return Me.IsNull(Me.tableRecords.LoopColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Set_LoopNull()
            Me(Me.tableRecords.LoopColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsCodeNull() As Boolean
            Return Me.IsNull(Me.tableRecords.CodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetCodeNull()
            Me(Me.tableRecords.CodeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDeviceTypeNull() As Boolean
            Return Me.IsNull(Me.tableRecords.DeviceTypeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDeviceTypeNull()
            Me(Me.tableRecords.DeviceTypeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableRecords.DescriptionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDescriptionNull()
            Me(Me.tableRecords.DescriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLocationNull() As Boolean
            Return Me.IsNull(Me.tableRecords.LocationColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLocationNull()
            Me(Me.tableRecords.LocationColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsStatusNull() As Boolean
            Return Me.IsNull(Me.tableRecords.StatusColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetStatusNull()
            Me(Me.tableRecords.StatusColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' True while StatusTime holds DBNull. Its getter throws in that state.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsStatusTimeNull() As Boolean
            Return Me.IsNull(Me.tableRecords.StatusTimeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetStatusTimeNull()
            Me(Me.tableRecords.StatusTimeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTestDateNull() As Boolean
            Return Me.IsNull(Me.tableRecords.TestDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTestDateNull()
            Me(Me.tableRecords.TestDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsResultNull() As Boolean
            Return Me.IsNull(Me.tableRecords.ResultColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetResultNull()
            Me(Me.tableRecords.ResultColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TemplatesRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' The owning table, cached at construction for direct column access.
        ''' </summary>
        Private tableTemplates As TemplatesDataTable
        
        ''' <summary>
        ''' Created only by TemplatesDataTable.NewRowFromBuilder, so the cast to TemplatesDataTable
        ''' holds.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTemplates = CType(Me.Table,TemplatesDataTable)
        End Sub
        
        ''' <summary>
        ''' No DBNull translation: the column forbids nulls. A row from NewTemplatesRow still holds
        ''' DBNull here until ID is set, and reading it then fails in the cast.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ID() As Integer
            Get
                Return CType(Me(Me.tableTemplates.IDColumn),Integer)
            End Get
            Set
                Me(Me.tableTemplates.IDColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' DBNull in Name surfaces as StrongTypingException. Test IsNameNull first to avoid it.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemplates.NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Name' in table 'Templates' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemplates.NameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Description() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemplates.DescriptionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Description' in table 'Templates' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemplates.DescriptionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Filter1() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemplates.Filter1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Filter1' in table 'Templates' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemplates.Filter1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Filter2() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemplates.Filter2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Filter2' in table 'Templates' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemplates.Filter2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Filter3() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemplates.Filter3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Filter3' in table 'Templates' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemplates.Filter3Column) = value
            End Set
        End Property
        
        ''' <summary>
        ''' The stored object is cast to Byte. DBNull raises StrongTypingException, while a stored
        ''' value is always 0 to 255 because the column type is Byte.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Level() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableTemplates.LevelColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Level' in table 'Templates' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemplates.LevelColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same Byte rules as Level.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property StartID() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableTemplates.StartIDColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'StartID' in table 'Templates' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemplates.StartIDColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same Byte rules as Level.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property EndID() As Byte
            Get
                Try 
                    Return CType(Me(Me.tableTemplates.EndIDColumn),Byte)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EndID' in table 'Templates' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemplates.EndIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Path() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemplates.PathColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Path' in table 'Templates' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemplates.PathColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Selection has a far larger length limit than the other columns of this table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Selection() As String
            Get
                Try 
                    Return CType(Me(Me.tableTemplates.SelectionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Selection' in table 'Templates' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemplates.SelectionColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' The stored object is cast to Short; DBNull raises StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property RunOptions() As Short
            Get
                Try 
                    Return CType(Me(Me.tableTemplates.RunOptionsColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RunOptions' in table 'Templates' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemplates.RunOptionsColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same Short rules as RunOptions.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property FilterOptions() As Short
            Get
                Try 
                    Return CType(Me(Me.tableTemplates.FilterOptionsColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FilterOptions' in table 'Templates' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemplates.FilterOptionsColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer column; DBNull raises StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SiteCode() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTemplates.SiteCodeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SiteCode' in table 'Templates' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTemplates.SiteCodeColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' A new row starts with DBNull in every column except those given values, so this returns
        ''' True until Name is set.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsNameNull() As Boolean
            Return Me.IsNull(Me.tableTemplates.NameColumn)
        End Function
        
        ''' <summary>
        ''' Stores DBNull; the Name getter then throws until a value is assigned.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetNameNull()
            Me(Me.tableTemplates.NameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsDescriptionNull() As Boolean
            Return Me.IsNull(Me.tableTemplates.DescriptionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetDescriptionNull()
            Me(Me.tableTemplates.DescriptionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFilter1Null() As Boolean
            Return Me.IsNull(Me.tableTemplates.Filter1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFilter1Null()
            Me(Me.tableTemplates.Filter1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFilter2Null() As Boolean
            Return Me.IsNull(Me.tableTemplates.Filter2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFilter2Null()
            Me(Me.tableTemplates.Filter2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFilter3Null() As Boolean
            Return Me.IsNull(Me.tableTemplates.Filter3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFilter3Null()
            Me(Me.tableTemplates.Filter3Column) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Lets callers test the Byte column before reading, since the Level getter cannot return a
        ''' null value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsLevelNull() As Boolean
            Return Me.IsNull(Me.tableTemplates.LevelColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetLevelNull()
            Me(Me.tableTemplates.LevelColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsStartIDNull() As Boolean
            Return Me.IsNull(Me.tableTemplates.StartIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetStartIDNull()
            Me(Me.tableTemplates.StartIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsEndIDNull() As Boolean
            Return Me.IsNull(Me.tableTemplates.EndIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetEndIDNull()
            Me(Me.tableTemplates.EndIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsPathNull() As Boolean
            Return Me.IsNull(Me.tableTemplates.PathColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetPathNull()
            Me(Me.tableTemplates.PathColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSelectionNull() As Boolean
            Return Me.IsNull(Me.tableTemplates.SelectionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSelectionNull()
            Me(Me.tableTemplates.SelectionColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Checks RunOptions for DBNull before the Short getter would throw.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsRunOptionsNull() As Boolean
            Return Me.IsNull(Me.tableTemplates.RunOptionsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetRunOptionsNull()
            Me(Me.tableTemplates.RunOptionsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsFilterOptionsNull() As Boolean
            Return Me.IsNull(Me.tableTemplates.FilterOptionsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetFilterOptionsNull()
            Me(Me.tableTemplates.FilterOptionsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsSiteCodeNull() As Boolean
            Return Me.IsNull(Me.tableTemplates.SiteCodeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetSiteCodeNull()
            Me(Me.tableTemplates.SiteCodeColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TestsRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' The owning table, cached at construction for direct column access.
        ''' </summary>
        Private tableTests As TestsDataTable
        
        ''' <summary>
        ''' Created only by TestsDataTable.NewRowFromBuilder, so the cast to TestsDataTable holds.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTests = CType(Me.Table,TestsDataTable)
        End Sub
        
        ''' <summary>
        ''' No DBNull translation: the column forbids nulls, but a row from NewTestsRow holds DBNull
        ''' here until the caller sets ID.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ID() As Integer
            Get
                Return CType(Me(Me.tableTests.IDColumn),Integer)
            End Get
            Set
                Me(Me.tableTests.IDColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' The stored object is cast to Integer; DBNull raises StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TemplateID() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTests.TemplateIDColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TemplateID' in table 'Tests' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTests.TemplateIDColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' The stored object is cast to Date. A Date has no null state, so DBNull must be tested
        ''' with IsTestDateNull before reading.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property TestDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tableTests.TestDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TestDate' in table 'Tests' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTests.TestDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Try 
                    Return CType(Me(Me.tableTests.NameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Name' in table 'Tests' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTests.NameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Notes accepts up to 200 characters on set; DBNull on get raises StrongTypingException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Notes() As String
            Get
                Try 
                    Return CType(Me(Me.tableTests.NotesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Notes' in table 'Tests' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTests.NotesColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' True while TemplateID holds DBNull, the state in which its getter throws.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTemplateIDNull() As Boolean
            Return Me.IsNull(Me.tableTests.TemplateIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTemplateIDNull()
            Me(Me.tableTests.TemplateIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        ''' <summary>
        ''' Use this before reading TestDate, since the Date getter cannot return a null value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsTestDateNull() As Boolean
            Return Me.IsNull(Me.tableTests.TestDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetTestDateNull()
            Me(Me.tableTests.TestDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsNameNull() As Boolean
            Return Me.IsNull(Me.tableTests.NameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetNameNull()
            Me(Me.tableTests.NameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsNotesNull() As Boolean
            Return Me.IsNull(Me.tableTests.NotesColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetNotesNull()
            Me(Me.tableTests.NotesColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class RecordsRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' The row the event concerns, already cast to RecordsRow by the table's OnRow overrides.
        ''' </summary>
        Private eventRow As RecordsRow
        
        ''' <summary>
        ''' The DataRowAction passed through from the base event, for example Add, Change or Delete.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Built fresh for each raise, and only when a typed handler is attached.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As RecordsRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As RecordsRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TemplatesRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' The TemplatesRow the event concerns, cast by TemplatesDataTable's OnRow overrides.
        ''' </summary>
        Private eventRow As TemplatesRow
        
        ''' <summary>
        ''' The DataRowAction passed through from the base event.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Created per raise, only when a typed Templates handler is attached.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As TemplatesRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As TemplatesRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class TestsRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' The TestsRow the event concerns, cast by TestsDataTable's OnRow overrides.
        ''' </summary>
        Private eventRow As TestsRow
        
        ''' <summary>
        ''' The DataRowAction passed through from the base event.
        ''' </summary>
        Private eventAction As Global.System.Data.DataRowAction
        
        ''' <summary>
        ''' Created per raise, only when a typed Tests handler is attached.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As TestsRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As TestsRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
