/*
 * Six nested row classes give typed access to rows of a System.Data.DataSet subclass: input types,
 * locations, NVs, outputs, overrides and points. Each row constructor casts its owning table to
 * the matching typed table class and keeps it in a field. Every property then reads or writes a
 * cell by indexing the row with that table's DataColumn object, not by looking the column up by
 * name. Getters unbox the stored object to a fixed CLR type; apart from ID, a failed cast such as
 * one on DBNull is rethrown as StrongTypingException. Where a class has IsXNull/SetXNull pairs,
 * callers test nullable cells before reading and clear them by storing DBNull.
 */
namespace TargetEditor {
    
    
    public partial class dali_blankDataSet : global::System.Data.DataSet {
        
        public partial class InputTypesRow : global::System.Data.DataRow {
            
            /// <summary>
            /// The constructor is internal and takes a DataRowBuilder, which only a DataTable can
            /// create. InputTypesRow objects therefore come from the table itself, through NewRow
            /// or while rows are loaded, never from callers directly. DebuggerNonUserCode here and
            /// on the other members makes the debugger step over them.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal InputTypesRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                // Keeps the owning table as InputTypesDataTable so each accessor can reach its
                // column objects without a cast per call. A DataRow never moves to another table,
                // so the reference stays valid for the row's lifetime. If Table were some other
                // type, this cast would throw InvalidCastException while the row is being built.
                this.tableInputTypes = ((InputTypesDataTable)(this.Table));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int ID {
                get {
                    // ID has no DBNull guard. The unboxing cast needs a boxed int, so a DBNull or
                    // any other stored type comes out as a plain InvalidCastException rather than
                    // the StrongTypingException the other getters raise.
                    return ((int)(this[this.tableInputTypes.IDColumn]));
                }
                set {
                    // Writing through the DataRow indexer lets the table check the value against
                    // the column and raise column-change events. On an Unchanged row the write
                    // also sets RowState to Modified, or does so when a pending BeginEdit is
                    // ended.
                    this[this.tableInputTypes.IDColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Description {
                get {
                    try {
                        // Unboxing to string fails when the cell holds DBNull.Value. The catch
                        // turns that InvalidCastException into a StrongTypingException naming the
                        // column and table, with the original kept as the inner exception.
                        // Example: a freshly added row with no Description reports true from
                        // IsDescriptionNull and throws here.
                        return ((string)(this[this.tableInputTypes.DescriptionColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Description\' in table \'InputTypes\' is DBNull.", e);
                    }
                }
                set {
                    // The assigned string becomes the cell's current value. Clearing the cell back
                    // to DBNull is done through SetDescriptionNull, not through this setter.
                    this[this.tableInputTypes.DescriptionColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool Enabled {
                get {
                    try {
                        // A boxed bool unboxes directly, but DBNull does not. An unset Enabled
                        // cell is therefore never read as false; it throws StrongTypingException.
                        // Code that wants false as a default must test IsEnabledNull first and
                        // choose the value itself.
                        return ((bool)(this[this.tableInputTypes.EnabledColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Enabled\' in table \'InputTypes\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableInputTypes.EnabledColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Notes {
                get {
                    try {
                        // Notes follows the same rule as Description: a stored string is returned
                        // unchanged and a DBNull cell throws StrongTypingException, so guard reads
                        // with IsNotesNull.
                        return ((string)(this[this.tableInputTypes.NotesColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Notes\' in table \'InputTypes\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableInputTypes.NotesColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public byte ParamCount {
                get {
                    try {
                        // The unboxing cast needs a boxed byte exactly, and the getter converts no
                        // other numeric type. Example: a cell holding byte 3 returns 3, while a
                        // DBNull cell ends in StrongTypingException.
                        return ((byte)(this[this.tableInputTypes.ParamCountColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'ParamCount\' in table \'InputTypes\' is DBNull.", e);
                    }
                }
                set {
                    // The byte parameter already limits values written from here to 0 through 255.
                    // The table still checks the value against the column's own type and
                    // constraints on assignment.
                    this[this.tableInputTypes.ParamCountColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string ParamText {
                get {
                    try {
                        // ParamText is read as a plain string. This getter does not compare its
                        // contents with ParamCount, so the two cells can be set independently.
                        return ((string)(this[this.tableInputTypes.ParamTextColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'ParamText\' in table \'InputTypes\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableInputTypes.ParamTextColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsDescriptionNull() {
                // DataRow.IsNull returns true when the current value of the column is DBNull.
                // Testing it first is the way to read Description without catching the getter's
                // StrongTypingException.
                return this.IsNull(this.tableInputTypes.DescriptionColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetDescriptionNull() {
                // Convert.DBNull is DBNull.Value. After this call IsDescriptionNull returns true
                // and the Description getter throws until a string is assigned again. The write
                // changes RowState just as a normal assignment does.
                this[this.tableInputTypes.DescriptionColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsEnabledNull() {
                // Pairs with the Enabled getter: when this returns true, reading Enabled would
                // throw, so callers decide the fallback value themselves.
                return this.IsNull(this.tableInputTypes.EnabledColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetEnabledNull() {
                // Storing DBNull leaves Enabled unset rather than false; after this, IsEnabledNull
                // is true and the getter throws.
                this[this.tableInputTypes.EnabledColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsNotesNull() {
                // Notes is nullable on its own, independent of the other columns. True here means
                // the Notes getter would throw StrongTypingException.
                return this.IsNull(this.tableInputTypes.NotesColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetNotesNull() {
                // Clears Notes to DBNull. The other cells of the row are untouched, so Description
                // or ParamText keep whatever values they had.
                this[this.tableInputTypes.NotesColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsParamCountNull() {
                // Returns true for a DBNull ParamCount cell. A stored 0 is a real value and gives
                // false here, so zero and unset stay distinguishable.
                return this.IsNull(this.tableInputTypes.ParamCountColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetParamCountNull() {
                // Sets ParamCount to DBNull, which differs from assigning 0: afterwards
                // IsParamCountNull is true and the getter throws instead of returning 0.
                this[this.tableInputTypes.ParamCountColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsParamTextNull() {
                // True when ParamText holds DBNull. An empty string is a stored value and reports
                // false, so empty and unset are different states.
                return this.IsNull(this.tableInputTypes.ParamTextColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetParamTextNull() {
                // Resets ParamText to DBNull. As with the other SetXNull methods, this goes
                // through the indexer, so change events and RowState updates follow as for any
                // write.
                this[this.tableInputTypes.ParamTextColumn] = global::System.Convert.DBNull;
            }
        }
        
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class LocationsRow : global::System.Data.DataRow {
            
            /// <summary>
            /// Set once in the constructor below and read by every LocationsRow accessor to find
            /// its DataColumn. It is never reassigned afterwards.
            /// </summary>
            private LocationsDataTable tableLocations;
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal LocationsRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                // Casting here, not in each property, means a row attached to the wrong table type
                // fails as soon as it is built rather than on first access.
                this.tableLocations = ((LocationsDataTable)(this.Table));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int ID {
                get {
                    // Like the other ID getters, this one has no try/catch: a DBNull ID escapes as
                    // InvalidCastException, not StrongTypingException.
                    return ((int)(this[this.tableLocations.IDColumn]));
                }
                set {
                    this[this.tableLocations.IDColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Description {
                get {
                    try {
                        // A stored string is returned as is. DBNull becomes StrongTypingException
                        // naming Description and Locations, so check IsDescriptionNull first when
                        // the cell may be empty.
                        return ((string)(this[this.tableLocations.DescriptionColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Description\' in table \'Locations\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableLocations.DescriptionColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool Enabled {
                get {
                    try {
                        // A location's Enabled flag must hold a boxed bool. An unset cell throws
                        // and is not treated as false or true.
                        return ((bool)(this[this.tableLocations.EnabledColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Enabled\' in table \'Locations\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableLocations.EnabledColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Country {
                get {
                    try {
                        // Country is returned as stored text. The getter does no lookup or
                        // normalisation, and DBNull throws StrongTypingException.
                        return ((string)(this[this.tableLocations.CountryColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Country\' in table \'Locations\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableLocations.CountryColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public float Latitude {
                get {
                    try {
                        // Latitude and Longitude unbox to float, so the cell must hold a boxed
                        // Single. Example: a stored 51.5f returns 51.5f, while DBNull.Value fails
                        // the cast and becomes StrongTypingException.
                        return ((float)(this[this.tableLocations.LatitudeColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Latitude\' in table \'Locations\' is DBNull.", e);
                    }
                }
                set {
                    // The float goes to the table unchanged. The setter does no range check of its
                    // own, so any limits on the value come from the column or from the caller.
                    this[this.tableLocations.LatitudeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public float Longitude {
                get {
                    try {
                        // Read separately from Latitude: a row can have one coordinate set and the
                        // other DBNull. A caller using both must guard each read.
                        return ((float)(this[this.tableLocations.LongitudeColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Longitude\' in table \'Locations\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableLocations.LongitudeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int TimeBias {
                get {
                    try {
                        // TimeBias is returned as the stored int with no conversion. DBNull throws
                        // StrongTypingException, so test IsTimeBiasNull before using it in
                        // arithmetic.
                        return ((int)(this[this.tableLocations.TimeBiasColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'TimeBias\' in table \'Locations\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableLocations.TimeBiasColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsDescriptionNull() {
                // True when Description is DBNull. This lets a caller show a blank name without
                // the getter throwing.
                return this.IsNull(this.tableLocations.DescriptionColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetDescriptionNull() {
                this[this.tableLocations.DescriptionColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsEnabledNull() {
                // Use before reading Enabled on a location. A null flag would otherwise surface as
                // StrongTypingException from the getter.
                return this.IsNull(this.tableLocations.EnabledColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetEnabledNull() {
                this[this.tableLocations.EnabledColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsCountryNull() {
                // An empty Country string counts as a value and gives false here; only DBNull
                // makes this return true.
                return this.IsNull(this.tableLocations.CountryColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetCountryNull() {
                this[this.tableLocations.CountryColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsLatitudeNull() {
                // Latitude and Longitude have separate null states. Test both this and
                // IsLongitudeNull before treating the row as having a position.
                return this.IsNull(this.tableLocations.LatitudeColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetLatitudeNull() {
                // Clears only Latitude. To remove a position entirely, SetLongitudeNull must be
                // called as well, or the row keeps a lone Longitude.
                this[this.tableLocations.LatitudeColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsLongitudeNull() {
                // Returns true for a DBNull Longitude. A stored 0.0f is a value and gives false,
                // so zero is not mistaken for unset.
                return this.IsNull(this.tableLocations.LongitudeColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetLongitudeNull() {
                // Stores DBNull in Longitude. Afterwards the Longitude getter throws until a float
                // is assigned again.
                this[this.tableLocations.LongitudeColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsTimeBiasNull() {
                // A TimeBias of 0 is a real value and reports false here; only DBNull makes this
                // true.
                return this.IsNull(this.tableLocations.TimeBiasColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetTimeBiasNull() {
                // Clears TimeBias to DBNull. This is distinct from assigning 0, which the getter
                // would then return normally.
                this[this.tableLocations.TimeBiasColumn] = global::System.Convert.DBNull;
            }
        }
        
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class NVsRow : global::System.Data.DataRow {
            
            /// <summary>
            /// The NVs table this row belongs to, captured by the constructor. It is the source of
            /// every DataColumn that the NVsRow accessors index.
            /// </summary>
            private NVsDataTable tableNVs;
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal NVsRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                // Same one-time cast as the other row classes. It fails at row construction if
                // Table is not an NVsDataTable.
                this.tableNVs = ((NVsDataTable)(this.Table));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int ID {
                get {
                    // Unguarded unboxing to int: any non-int content, including DBNull, raises
                    // InvalidCastException directly.
                    return ((int)(this[this.tableNVs.IDColumn]));
                }
                set {
                    this[this.tableNVs.IDColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Code {
                get {
                    try {
                        // Code is read as a plain string, and an unset Code throws
                        // StrongTypingException. Guard with IsCodeNull where rows may lack one.
                        return ((string)(this[this.tableNVs.CodeColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Code\' in table \'NVs\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableNVs.CodeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Description {
                get {
                    try {
                        return ((string)(this[this.tableNVs.DescriptionColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Description\' in table \'NVs\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableNVs.DescriptionColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Location {
                get {
                    try {
                        // Location here is a string cell of the NVs row and is returned as stored.
                        // This getter does not resolve it against the Locations rows or their IDs.
                        return ((string)(this[this.tableNVs.LocationColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Location\' in table \'NVs\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableNVs.LocationColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool Enabled {
                get {
                    try {
                        // Enabled needs a boxed bool. DBNull throws rather than reading as false,
                        // which matters when filtering rows by this flag.
                        return ((bool)(this[this.tableNVs.EnabledColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Enabled\' in table \'NVs\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableNVs.EnabledColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public byte Number {
                get {
                    try {
                        // Number is returned as a byte, 0 through 255. Example: a stored byte 7
                        // returns 7, while a value boxed as any other numeric type fails the
                        // unboxing cast.
                        return ((byte)(this[this.tableNVs.NumberColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Number\' in table \'NVs\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableNVs.NumberColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public byte Type {
                get {
                    try {
                        // Type is a raw byte. The row gives it no named meaning, so callers
                        // compare the number itself.
                        return ((byte)(this[this.tableNVs.TypeColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Type\' in table \'NVs\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableNVs.TypeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public short SourceID {
                get {
                    try {
                        // SourceID unboxes to short, so the cell must hold a boxed Int16 in the
                        // range -32768 to 32767. DBNull throws StrongTypingException.
                        return ((short)(this[this.tableNVs.SourceIDColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'SourceID\' in table \'NVs\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableNVs.SourceIDColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public short Param1 {
                get {
                    try {
                        // Param1 and Param2 are both short cells read independently. Either can be
                        // DBNull while the other holds a value.
                        return ((short)(this[this.tableNVs.Param1Column]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Param1\' in table \'NVs\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableNVs.Param1Column] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public short Param2 {
                get {
                    try {
                        // Same rule as Param1: the cell must hold a boxed short, or the catch
                        // rethrows as StrongTypingException.
                        return ((short)(this[this.tableNVs.Param2Column]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Param2\' in table \'NVs\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableNVs.Param2Column] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public byte Flags {
                get {
                    try {
                        // Flags is returned as the whole byte. The row does not split it into
                        // separate bits, so callers mask it themselves.
                        return ((byte)(this[this.tableNVs.FlagsColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Flags\' in table \'NVs\' is DBNull.", e);
                    }
                }
                set {
                    // Assigning replaces all eight bits at once. To change one bit, read the byte,
                    // adjust it and write the result back.
                    this[this.tableNVs.FlagsColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsCodeNull() {
                // True when Code is DBNull. Reading Code without this test on such a row throws.
                return this.IsNull(this.tableNVs.CodeColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetCodeNull() {
                this[this.tableNVs.CodeColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsDescriptionNull() {
                return this.IsNull(this.tableNVs.DescriptionColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetDescriptionNull() {
                this[this.tableNVs.DescriptionColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsLocationNull() {
                // Location may be unset independently of Code and Description; true here means the
                // Location getter would throw.
                return this.IsNull(this.tableNVs.LocationColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetLocationNull() {
                this[this.tableNVs.LocationColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsEnabledNull() {
                // Check before using Enabled in a filter, because an unset flag makes the getter
                // throw.
                return this.IsNull(this.tableNVs.EnabledColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetEnabledNull() {
                this[this.tableNVs.EnabledColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsNumberNull() {
                return this.IsNull(this.tableNVs.NumberColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetNumberNull() {
                // Clears Number to DBNull. This differs from writing 0, which is a valid byte
                // value that the getter returns.
                this[this.tableNVs.NumberColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsTypeNull() {
                return this.IsNull(this.tableNVs.TypeColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetTypeNull() {
                this[this.tableNVs.TypeColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsSourceIDNull() {
                // SourceID has its own null state. A stored 0 gives false here, so zero is not the
                // same as unset.
                return this.IsNull(this.tableNVs.SourceIDColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetSourceIDNull() {
                this[this.tableNVs.SourceIDColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsParam1Null() {
                // Param1 and Param2 each have their own null test. Check the one about to be read;
                // one being set says nothing about the other.
                return this.IsNull(this.tableNVs.Param1Column);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetParam1Null() {
                this[this.tableNVs.Param1Column] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsParam2Null() {
                return this.IsNull(this.tableNVs.Param2Column);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetParam2Null() {
                // Clears only Param2 and leaves Param1 as it was.
                this[this.tableNVs.Param2Column] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsFlagsNull() {
                // True when Flags is DBNull. In that case the getter throws instead of returning
                // 0.
                return this.IsNull(this.tableNVs.FlagsColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetFlagsNull() {
                this[this.tableNVs.FlagsColumn] = global::System.Convert.DBNull;
            }
        }
        
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class OutputsRow : global::System.Data.DataRow {
            
            /// <summary>
            /// The owning OutputsDataTable, stored by the constructor and used by every accessor
            /// below to index its columns.
            /// </summary>
            private OutputsDataTable tableOutputs;
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal OutputsRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                // Casts once at construction, so every later property access can use the typed
                // column members directly.
                this.tableOutputs = ((OutputsDataTable)(this.Table));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int ID {
                get {
                    // No DBNull guard on ID: a failed unboxing raises InvalidCastException
                    // unwrapped.
                    return ((int)(this[this.tableOutputs.IDColumn]));
                }
                set {
                    this[this.tableOutputs.IDColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Code {
                get {
                    try {
                        // Code for an output row: a stored string is returned; DBNull is rethrown
                        // as StrongTypingException naming the Outputs table.
                        return ((string)(this[this.tableOutputs.CodeColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Code\' in table \'Outputs\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableOutputs.CodeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Description {
                get {
                    try {
                        return ((string)(this[this.tableOutputs.DescriptionColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Description\' in table \'Outputs\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableOutputs.DescriptionColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Location {
                get {
                    try {
                        // Location is returned as stored text. Like the NVs row, this getter
                        // performs no lookup into other tables.
                        return ((string)(this[this.tableOutputs.LocationColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Location\' in table \'Outputs\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableOutputs.LocationColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool Enabled {
                get {
                    try {
                        // An output's Enabled cell must hold a boxed bool. Test IsEnabledNull
                        // first, because an unset value is not read as false.
                        return ((bool)(this[this.tableOutputs.EnabledColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Enabled\' in table \'Outputs\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableOutputs.EnabledColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public byte Flags {
                get {
                    try {
                        // Flags is the raw byte; no bit is decoded here. Example: a stored byte 5
                        // returns 5, and DBNull throws.
                        return ((byte)(this[this.tableOutputs.FlagsColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Flags\' in table \'Outputs\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableOutputs.FlagsColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsCodeNull() {
                // Pairs with the Code getter: when true, reading Code would throw.
                return this.IsNull(this.tableOutputs.CodeColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetCodeNull() {
                this[this.tableOutputs.CodeColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsDescriptionNull() {
                return this.IsNull(this.tableOutputs.DescriptionColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetDescriptionNull() {
                // After this, IsDescriptionNull is true and the Description getter throws until a
                // string is assigned.
                this[this.tableOutputs.DescriptionColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsLocationNull() {
                return this.IsNull(this.tableOutputs.LocationColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetLocationNull() {
                this[this.tableOutputs.LocationColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsEnabledNull() {
                return this.IsNull(this.tableOutputs.EnabledColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetEnabledNull() {
                this[this.tableOutputs.EnabledColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsFlagsNull() {
                // True only for DBNull. A Flags value of 0 is a stored byte and gives false.
                return this.IsNull(this.tableOutputs.FlagsColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetFlagsNull() {
                // Sets Flags to DBNull, which is not the same state as writing 0.
                this[this.tableOutputs.FlagsColumn] = global::System.Convert.DBNull;
            }
        }
        
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class OverridesRow : global::System.Data.DataRow {
            
            /// <summary>
            /// The OverridesDataTable owning this row, fixed for the row's lifetime and used to
            /// reach each column of the Overrides table.
            /// </summary>
            private OverridesDataTable tableOverrides;
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal OverridesRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                // A one-time cast; an Overrides row built for another table type fails here rather
                // than on first property access.
                this.tableOverrides = ((OverridesDataTable)(this.Table));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int ID {
                get {
                    // ID is unboxed with no try/catch, so a missing value surfaces as
                    // InvalidCastException.
                    return ((int)(this[this.tableOverrides.IDColumn]));
                }
                set {
                    this[this.tableOverrides.IDColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool Enabled {
                get {
                    try {
                        // Enabled must be a boxed bool. An unset cell throws instead of counting
                        // as off.
                        return ((bool)(this[this.tableOverrides.EnabledColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Enabled\' in table \'Overrides\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableOverrides.EnabledColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int GroupID {
                get {
                    try {
                        // GroupID is returned as the stored int. The getter does not check it
                        // against any other table's rows, and DBNull throws StrongTypingException.
                        return ((int)(this[this.tableOverrides.GroupIDColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'GroupID\' in table \'Overrides\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableOverrides.GroupIDColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public short Action {
                get {
                    try {
                        // Action unboxes to short, so the stored value must be an Int16. The row
                        // attaches no meaning to particular numbers.
                        return ((short)(this[this.tableOverrides.ActionColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Action\' in table \'Overrides\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableOverrides.ActionColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int StartTime {
                get {
                    try {
                        // StartTime and EndTime are separate int cells, read and written
                        // independently; either may be DBNull while the other is set.
                        return ((int)(this[this.tableOverrides.StartTimeColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'StartTime\' in table \'Overrides\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableOverrides.StartTimeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int EndTime {
                get {
                    try {
                        return ((int)(this[this.tableOverrides.EndTimeColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'EndTime\' in table \'Overrides\' is DBNull.", e);
                    }
                }
                set {
                    // The setter takes any int. The row does not compare the value with StartTime,
                    // so ordering is up to the caller.
                    this[this.tableOverrides.EndTimeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsEnabledNull() {
                return this.IsNull(this.tableOverrides.EnabledColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetEnabledNull() {
                this[this.tableOverrides.EnabledColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsGroupIDNull() {
                // True when GroupID is DBNull. Test it before using GroupID to find related rows.
                return this.IsNull(this.tableOverrides.GroupIDColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetGroupIDNull() {
                this[this.tableOverrides.GroupIDColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsActionNull() {
                // True when Action is DBNull. In that case the getter throws instead of returning
                // 0.
                return this.IsNull(this.tableOverrides.ActionColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetActionNull() {
                this[this.tableOverrides.ActionColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsStartTimeNull() {
                // Check this and IsEndTimeNull separately before treating the two times as a
                // range.
                return this.IsNull(this.tableOverrides.StartTimeColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetStartTimeNull() {
                this[this.tableOverrides.StartTimeColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsEndTimeNull() {
                return this.IsNull(this.tableOverrides.EndTimeColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetEndTimeNull() {
                // Clears only EndTime, so a row can keep a StartTime with no end value.
                this[this.tableOverrides.EndTimeColumn] = global::System.Convert.DBNull;
            }
        }
        
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public partial class PointsRow : global::System.Data.DataRow {
            
            /// <summary>
            /// The PointsDataTable that owns this row, captured once and used by each accessor
            /// below.
            /// </summary>
            private PointsDataTable tablePoints;
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal PointsRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                // Same cast-at-construction step as the other row classes, so a mismatch appears
                // when the row is created.
                this.tablePoints = ((PointsDataTable)(this.Table));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int ID {
                get {
                    // No guard: ID must hold a boxed int, or InvalidCastException is thrown
                    // unwrapped.
                    return ((int)(this[this.tablePoints.IDColumn]));
                }
                set {
                    this[this.tablePoints.IDColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Code {
                get {
                    try {
                        // Code of a point row: a stored string is returned; DBNull is rethrown as
                        // StrongTypingException.
                        return ((string)(this[this.tablePoints.CodeColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Code\' in table \'Points\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tablePoints.CodeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Description {
                get {
                    try {
                        return ((string)(this[this.tablePoints.DescriptionColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Description\' in table \'Points\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tablePoints.DescriptionColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Location {
                get {
                    try {
                        // Location is plain text read as stored. This getter does not resolve it
                        // to a Locations row.
                        return ((string)(this[this.tablePoints.LocationColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Location\' in table \'Points\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tablePoints.LocationColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool Enabled {
                get {
                    try {
                        // Enabled must hold a boxed bool. Unlike the other tables, this row class
                        // offers no IsEnabledNull test, so an unset cell can only be caught as
                        // StrongTypingException.
                        return ((bool)(this[this.tablePoints.EnabledColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Enabled\' in table \'Points\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tablePoints.EnabledColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool PollStatus {
                get {
                    try {
                        // PollStatus, PollLevel and Priority are separate bool cells. Each throws
                        // StrongTypingException on DBNull and is never read as false.
                        return ((bool)(this[this.tablePoints.PollStatusColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'PollStatus\' in table \'Points\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tablePoints.PollStatusColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool PollLevel {
                get {
                    try {
                        // Read independently of PollStatus; setting one of these flags does not
                        // change the other.
                        return ((bool)(this[this.tablePoints.PollLevelColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'PollLevel\' in table \'Points\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tablePoints.PollLevelColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool Priority {
                get {
                    try {
                        // Priority is a bool here, not a number, so it holds only true or false
                        // once set.
                        return ((bool)(this[this.tablePoints.PriorityColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Priority\' in table \'Points\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tablePoints.PriorityColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public byte DeviceID {
                get {
                    try {
                        // DeviceID unboxes to byte, 0 through 255. Example: a stored byte 12
                        // returns 12, while DBNull throws StrongTypingException.
                        return ((byte)(this[this.tablePoints.DeviceIDColumn]));
                    }
                    catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'DeviceID\' in table \'Points\' is DBNull.", e);
                    }
                }
                set {
                    // The byte parameter keeps written values within 0 to 255. The write goes
                    // through the indexer, so events and RowState update as for every other
                    // setter.
                    this[this.tablePoints.DeviceIDColumn] = value;
                }
            }
        }
    }
}
#pragma warning restore 1591
