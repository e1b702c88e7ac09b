/*
 * Gives code typed, column-by-column access to the rows of a dataset whose tables hold points,
 * profiles, a project, scenes, sequences and timers. Each row class casts its owning table to the
 * typed table class once, in its constructor, and keeps that reference. Every property then reads
 * or writes through the standard DataRow indexer using that table's column objects, so typed
 * access shares the row's current version, change tracking and column events. All getters except
 * the ID ones catch the InvalidCastException that unboxing a DBNull cell causes and rethrow it as
 * StrongTypingException, so callers should test the matching Is...Null method before reading.
 * Set...Null stores Convert.DBNull to clear a cell, and assigning through the property stores a
 * value again.
 */
namespace TargetEditor {
    public partial class dali_blankDataSet : global::System.Data.DataSet {
        public partial class PointsRow : global::System.Data.DataRow {

            /// <summary>
            /// Reads the Settings cell from the row's current version and casts it to string. A
            /// DBNull cell fails that cast, and the catch rethrows the failure as
            /// StrongTypingException. Check IsSettingsNull before reading when the cell may be
            /// empty.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Settings {
                get {
                    try {
                        // This is a reference cast from object. It succeeds for any stored string,
                        // an empty one included, and fails for a non-string object such as
                        // DBNull.Value.
                        return ((string)(this[this.tablePoints.SettingsColumn]));
                    } catch (global::System.InvalidCastException e) {
                        // Passing e as the inner exception keeps the original cast failure
                        // reachable through InnerException for anyone diagnosing the error.
                        throw new global::System.Data.StrongTypingException("The value for column \'Settings\' in table \'Points\' is DBNull.", e);
                    }
                }
                set {
                    // Writing through the indexer raises the table's ColumnChanging and
                    // ColumnChanged events. It marks an Unchanged row as Modified once the edit
                    // ends, which happens at once when no BeginEdit is open.
                    this[this.tablePoints.SettingsColumn] = value;
                }
            }
            
            /// <summary>
            /// Uses the same read pattern as Settings, for the Scenes cell of a point. The text
            /// comes back exactly as stored: this getter does no parsing, splitting or trimming.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Scenes {
                get {
                    try {
                        return ((string)(this[this.tablePoints.ScenesColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Scenes\' in table \'Points\' is DBNull.", e);
                    }
                }
                set {
                    // Stores the string as given. Any meaning inside the text is left entirely to
                    // the code that reads it back.
                    this[this.tablePoints.ScenesColumn] = value;
                }
            }
            
            /// <summary>
            /// Returns the Extended cell as a string. A DBNull cell becomes a
            /// StrongTypingException, so IsExtendedNull is the guard to use first.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Extended {
                get {
                    try {
                        return ((string)(this[this.tablePoints.ExtendedColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Extended\' in table \'Points\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tablePoints.ExtendedColumn] = value;
                }
            }
            
            /// <summary>
            /// Returns true when the Code cell of the current version holds DBNull. That is the
            /// state SetCodeNull leaves the cell in.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsCodeNull() {
                return this.IsNull(this.tablePoints.CodeColumn);
            }
            
            /// <summary>
            /// Convert.DBNull is the same object as DBNull.Value, and storing it clears the cell.
            /// Like any indexer write, it counts as a change for row state and column events. The
            /// column's AllowDBNull setting decides whether the write is accepted.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetCodeNull() {
                this[this.tablePoints.CodeColumn] = global::System.Convert.DBNull;
            }
            
            /// <summary>
            /// Tests the Description cell for DBNull without reading it, so no cast or exception is
            /// involved.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsDescriptionNull() {
                return this.IsNull(this.tablePoints.DescriptionColumn);
            }
            
            /// <summary>
            /// Clears Description by storing DBNull. A later IsDescriptionNull call then returns
            /// true until a string is assigned again.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetDescriptionNull() {
                this[this.tablePoints.DescriptionColumn] = global::System.Convert.DBNull;
            }
            
            /// <summary>
            /// Returns true when the point's Location cell holds DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsLocationNull() {
                return this.IsNull(this.tablePoints.LocationColumn);
            }
            
            /// <summary>
            /// Stores DBNull in Location. This is the only way shown here to empty the cell, as
            /// opposed to giving it an empty string.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetLocationNull() {
                this[this.tablePoints.LocationColumn] = global::System.Convert.DBNull;
            }
            
            /// <summary>
            /// An Enabled cell that holds DBNull is neither true nor false. A caller that wants a
            /// default value has to test here and choose one itself.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsEnabledNull() {
                return this.IsNull(this.tablePoints.EnabledColumn);
            }
            
            /// <summary>
            /// Puts Enabled back into the third, DBNull state, as distinct from false.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetEnabledNull() {
                this[this.tablePoints.EnabledColumn] = global::System.Convert.DBNull;
            }
            
            /// <summary>
            /// Returns true when the PollStatus cell holds DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsPollStatusNull() {
                return this.IsNull(this.tablePoints.PollStatusColumn);
            }
            
            /// <summary>
            /// Clears PollStatus to DBNull through the same indexer path as an ordinary assignment.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetPollStatusNull() {
                this[this.tablePoints.PollStatusColumn] = global::System.Convert.DBNull;
            }
            
            /// <summary>
            /// Returns true when the PollLevel cell holds DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsPollLevelNull() {
                return this.IsNull(this.tablePoints.PollLevelColumn);
            }
            
            /// <summary>
            /// Clears PollLevel. The change is tracked like any other write to the row.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetPollLevelNull() {
                this[this.tablePoints.PollLevelColumn] = global::System.Convert.DBNull;
            }
            
            /// <summary>
            /// Returns true when the Priority cell holds DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsPriorityNull() {
                return this.IsNull(this.tablePoints.PriorityColumn);
            }
            
            /// <summary>
            /// Clears Priority by storing Convert.DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetPriorityNull() {
                this[this.tablePoints.PriorityColumn] = global::System.Convert.DBNull;
            }
            
            /// <summary>
            /// Returns true when the DeviceID cell holds DBNull. This is only a null test and does
            /// no lookup of any device row.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsDeviceIDNull() {
                return this.IsNull(this.tablePoints.DeviceIDColumn);
            }
            
            /// <summary>
            /// Clears DeviceID. Nothing in this accessor touches other tables when the value is
            /// removed.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetDeviceIDNull() {
                this[this.tablePoints.DeviceIDColumn] = global::System.Convert.DBNull;
            }
            
            /// <summary>
            /// Guard for the Settings getter above. When this returns true, reading Settings throws
            /// StrongTypingException.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsSettingsNull() {
                return this.IsNull(this.tablePoints.SettingsColumn);
            }
            
            /// <summary>
            /// Clears Settings. Afterwards IsSettingsNull returns true and the Settings getter
            /// throws until a string is assigned.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetSettingsNull() {
                this[this.tablePoints.SettingsColumn] = global::System.Convert.DBNull;
            }
            
            /// <summary>
            /// Guard for the Scenes getter. A true result means reading Scenes would throw.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsScenesNull() {
                return this.IsNull(this.tablePoints.ScenesColumn);
            }
            
            /// <summary>
            /// Clears the Scenes text of the point to DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetScenesNull() {
                this[this.tablePoints.ScenesColumn] = global::System.Convert.DBNull;
            }
            
            /// <summary>
            /// Guard for the Extended getter. A true result means reading Extended would throw.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsExtendedNull() {
                return this.IsNull(this.tablePoints.ExtendedColumn);
            }
            
            /// <summary>
            /// Clears Extended to DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetExtendedNull() {
                this[this.tablePoints.ExtendedColumn] = global::System.Convert.DBNull;
            }
        }
        /// <summary>
        /// Typed row for the Profiles table. It exposes ID, Description, Enabled and TimerID, plus
        /// Is/Set...Null pairs for the three columns other than ID. The constructor is internal and
        /// needs a DataRowBuilder, which only the DataTable machinery supplies. Rows are therefore
        /// obtained through the table, for example with DataTable.NewRow, rather than with new.
        /// </summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class ProfilesRow : global::System.Data.DataRow {
            /// <summary>
            /// Holds the typed view of this.Table, so each accessor can reach column objects such
            /// as TimerIDColumn without casting on every call.
            /// </summary>
            private ProfilesDataTable tableProfiles;

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal ProfilesRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                // The cast succeeds only when the row's table is a ProfilesDataTable. Any other
                // table type throws InvalidCastException here, while the row is being built.
                this.tableProfiles = ((ProfilesDataTable)(this.Table));
            }

            /// <summary>
            /// This getter has no try/catch. A DBNull ID surfaces as a plain InvalidCastException
            /// rather than StrongTypingException, and this class has no IsIDNull helper to test
            /// first.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int ID {
                get {
                    return ((int)(this[this.tableProfiles.IDColumn]));
                }
                set {
                    // Stores the int as given. This accessor does not check the value for
                    // uniqueness; any such rule belongs to the column and table definition.
                    this[this.tableProfiles.IDColumn] = value;
                }
            }

            /// <summary>
            /// Returns the profile's Description as a string. A DBNull cell is reported as
            /// StrongTypingException, so test IsDescriptionNull first.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Description {
                get {
                    try {
                        return ((string)(this[this.tableProfiles.DescriptionColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Description\' in table \'Profiles\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableProfiles.DescriptionColumn] = value;
                }
            }

            /// <summary>
            /// Unboxing to bool needs a boxed Boolean in the cell. DBNull fails that unbox and is
            /// rewrapped, so check IsEnabledNull before reading.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool Enabled {
                get {
                    try {
                        return ((bool)(this[this.tableProfiles.EnabledColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Enabled\' in table \'Profiles\' is DBNull.", e);
                    }
                }
                set {
                    // Stores a boxed bool. A previously cleared Enabled cell becomes true or false
                    // again from here on.
                    this[this.tableProfiles.EnabledColumn] = value;
                }
            }

            /// <summary>
            /// Unboxes TimerID as int. This accessor does no lookup against the Timers table; it
            /// only unboxes or stores the number.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int TimerID {
                get {
                    try {
                        return ((int)(this[this.tableProfiles.TimerIDColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'TimerID\' in table \'Profiles\' is DBNull.", e);
                    }
                }
                set {
                    // Stores the int as given. Nothing in this accessor checks that a matching
                    // timer row exists.
                    this[this.tableProfiles.TimerIDColumn] = value;
                }
            }

            /// <summary>
            /// Returns true when the profile's Description holds DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsDescriptionNull() {
                return this.IsNull(this.tableProfiles.DescriptionColumn);
            }

            /// <summary>
            /// Clears Description to DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetDescriptionNull() {
                this[this.tableProfiles.DescriptionColumn] = global::System.Convert.DBNull;
            }

            /// <summary>
            /// Returns true when Enabled holds DBNull, meaning the profile has no stored true or
            /// false.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsEnabledNull() {
                return this.IsNull(this.tableProfiles.EnabledColumn);
            }

            /// <summary>
            /// Clears Enabled to DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetEnabledNull() {
                this[this.tableProfiles.EnabledColumn] = global::System.Convert.DBNull;
            }

            /// <summary>
            /// Guard for the TimerID getter. When this returns true, reading TimerID throws
            /// StrongTypingException instead of returning a number.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsTimerIDNull() {
                return this.IsNull(this.tableProfiles.TimerIDColumn);
            }

            /// <summary>
            /// Clears TimerID. After this, IsTimerIDNull returns true until an int is assigned.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetTimerIDNull() {
                this[this.tableProfiles.TimerIDColumn] = global::System.Convert.DBNull;
            }
        }
        /// <summary>
        /// Typed row for the Project table. It holds site identifiers, descriptive text, a
        /// commission date, coordinates, a time bias, network and loop strings, and time-server and
        /// sync values. Unlike the other row classes here, it has no unguarded ID property. Every
        /// getter, SiteID included, catches the DBNull cast failure, and every column has an
        /// Is/Set...Null pair.
        /// </summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class ProjectRow : global::System.Data.DataRow {
            /// <summary>
            /// Typed view of this.Table, set once in the constructor and used by every accessor
            /// below to find its column object.
            /// </summary>
            private ProjectDataTable tableProject;

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal ProjectRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                // Fails with InvalidCastException if the builder's table is not a
                // ProjectDataTable. This keeps tableProject non-null for the row's whole life.
                this.tableProject = ((ProjectDataTable)(this.Table));
            }

            /// <summary>
            /// SiteID is read through the same DBNull guard as the optional columns. A row with no
            /// SiteID therefore gives StrongTypingException here, and IsSiteIDNull is the check to
            /// make first.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int SiteID {
                get {
                    try {
                        return ((int)(this[this.tableProject.SiteIDColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'SiteID\' in table \'Project\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableProject.SiteIDColumn] = value;
                }
            }

            /// <summary>
            /// Unboxes AltSiteID as int. It is guarded in the same way and is independent of
            /// SiteID: neither accessor reads or compares the other.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int AltSiteID {
                get {
                    try {
                        return ((int)(this[this.tableProject.AltSiteIDColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'AltSiteID\' in table \'Project\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableProject.AltSiteIDColumn] = value;
                }
            }

            /// <summary>
            /// Returns the project's Description as a string, or throws StrongTypingException when
            /// the cell is DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Description {
                get {
                    try {
                        return ((string)(this[this.tableProject.DescriptionColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Description\' in table \'Project\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableProject.DescriptionColumn] = value;
                }
            }

            /// <summary>
            /// Returns the Address cell as stored text. There is no formatting or validation in the
            /// accessor.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Address {
                get {
                    try {
                        return ((string)(this[this.tableProject.AddressColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Address\' in table \'Project\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableProject.AddressColumn] = value;
                }
            }

            /// <summary>
            /// Unboxes a DateTime and returns it exactly as stored. No time-zone or calendar
            /// conversion happens in this accessor.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public System.DateTime CommissionDate {
                get {
                    try {
                        return ((global::System.DateTime)(this[this.tableProject.CommissionDateColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'CommissionDate\' in table \'Project\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableProject.CommissionDateColumn] = value;
                }
            }

            /// <summary>
            /// Returns the Folder cell as a plain string. The accessor does not check that such a
            /// folder exists or normalise its path.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Folder {
                get {
                    try {
                        return ((string)(this[this.tableProject.FolderColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Folder\' in table \'Project\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableProject.FolderColumn] = value;
                }
            }

            /// <summary>
            /// Returns the project's Location text. It is separate from the numeric Longitude and
            /// Latitude columns below, and no accessor keeps them in step.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Location {
                get {
                    try {
                        return ((string)(this[this.tableProject.LocationColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Location\' in table \'Project\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableProject.LocationColumn] = value;
                }
            }

            /// <summary>
            /// Unboxes a double, so the stored object must be a boxed Double. The accessor applies
            /// no range check, so values outside -180..180 are returned as stored.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public double Longitude {
                get {
                    try {
                        return ((double)(this[this.tableProject.LongitudeColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Longitude\' in table \'Project\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableProject.LongitudeColumn] = value;
                }
            }

            /// <summary>
            /// Unboxes Latitude as double, with no range check against -90..90 in the accessor.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public double Latitude {
                get {
                    try {
                        return ((double)(this[this.tableProject.LatitudeColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Latitude\' in table \'Project\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableProject.LatitudeColumn] = value;
                }
            }

            /// <summary>
            /// Typed as short, so values lie in -32768..32767. The cast is an unbox that needs a
            /// boxed Int16 in the cell.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public short TimeBias {
                get {
                    try {
                        return ((short)(this[this.tableProject.TimeBiasColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'TimeBias\' in table \'Project\' is DBNull.", e);
                    }
                }
                set {
                    // Stores the Int16 as given. No unit or range rule beyond the type's own
                    // bounds is applied here.
                    this[this.tableProject.TimeBiasColumn] = value;
                }
            }

            /// <summary>
            /// Returns the StandardText string, guarded against DBNull like the other text columns.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string StandardText {
                get {
                    try {
                        return ((string)(this[this.tableProject.StandardTextColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'StandardText\' in table \'Project\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableProject.StandardTextColumn] = value;
                }
            }

            /// <summary>
            /// Returns the SummerText string. It is a separate column from StandardText, and
            /// setting one never changes the other.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string SummerText {
                get {
                    try {
                        return ((string)(this[this.tableProject.SummerTextColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'SummerText\' in table \'Project\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableProject.SummerTextColumn] = value;
                }
            }

            /// <summary>
            /// The address is kept as text. The accessor does not parse or validate it, so any
            /// string, an empty one included, is stored and returned unchanged.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string IPAddress {
                get {
                    try {
                        return ((string)(this[this.tableProject.IPAddressColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'IPAddress\' in table \'Project\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableProject.IPAddressColumn] = value;
                }
            }

            /// <summary>
            /// SubnetMask is also plain text. No check ties it to IPAddress or tests that it forms
            /// a valid mask.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string SubnetMask {
                get {
                    try {
                        return ((string)(this[this.tableProject.SubnetMaskColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'SubnetMask\' in table \'Project\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableProject.SubnetMaskColumn] = value;
                }
            }

            /// <summary>
            /// Returns LoopA as a string. The getter and setter pass the value through without
            /// interpreting it.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string LoopA {
                get {
                    try {
                        return ((string)(this[this.tableProject.LoopAColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'LoopA\' in table \'Project\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableProject.LoopAColumn] = value;
                }
            }

            /// <summary>
            /// Returns LoopB as a string, independent of LoopA.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string LoopB {
                get {
                    try {
                        return ((string)(this[this.tableProject.LoopBColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'LoopB\' in table \'Project\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableProject.LoopBColumn] = value;
                }
            }

            /// <summary>
            /// Returns the TimeServer text unchanged. Nothing in this class resolves it or contacts
            /// a server.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string TimeServer {
                get {
                    try {
                        return ((string)(this[this.tableProject.TimeServerColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'TimeServer\' in table \'Project\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableProject.TimeServerColumn] = value;
                }
            }

            /// <summary>
            /// Unboxes SyncTime as int. It is stored as a bare number, with no unit conversion in
            /// the accessor.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int SyncTime {
                get {
                    try {
                        return ((int)(this[this.tableProject.SyncTimeColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'SyncTime\' in table \'Project\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableProject.SyncTimeColumn] = value;
                }
            }

            /// <summary>
            /// Level is a short, like TimeBias, so the cell must hold a boxed Int16 for the unbox
            /// to succeed.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public short Level {
                get {
                    try {
                        return ((short)(this[this.tableProject.LevelColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Level\' in table \'Project\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableProject.LevelColumn] = value;
                }
            }

            /// <summary>
            /// Returns true when SiteID holds DBNull. It is the guard to call before reading SiteID
            /// on this row.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsSiteIDNull() {
                return this.IsNull(this.tableProject.SiteIDColumn);
            }

            /// <summary>
            /// Clears SiteID to DBNull. The column's AllowDBNull setting decides whether the write
            /// is accepted.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetSiteIDNull() {
                this[this.tableProject.SiteIDColumn] = global::System.Convert.DBNull;
            }

            /// <summary>
            /// Returns true when AltSiteID holds DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsAltSiteIDNull() {
                return this.IsNull(this.tableProject.AltSiteIDColumn);
            }

            /// <summary>
            /// Clears AltSiteID. SiteID is left untouched.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetAltSiteIDNull() {
                this[this.tableProject.AltSiteIDColumn] = global::System.Convert.DBNull;
            }

            /// <summary>
            /// Returns true when the project's Description holds DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsDescriptionNull() {
                return this.IsNull(this.tableProject.DescriptionColumn);
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetDescriptionNull() {
                this[this.tableProject.DescriptionColumn] = global::System.Convert.DBNull;
            }

            /// <summary>
            /// Returns true when Address holds DBNull, as opposed to an empty string, which counts
            /// as a value.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsAddressNull() {
                return this.IsNull(this.tableProject.AddressColumn);
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetAddressNull() {
                this[this.tableProject.AddressColumn] = global::System.Convert.DBNull;
            }

            /// <summary>
            /// Guard for CommissionDate. DateTime has no null of its own, so this test is the only
            /// way to tell a missing date from a stored one.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsCommissionDateNull() {
                return this.IsNull(this.tableProject.CommissionDateColumn);
            }

            /// <summary>
            /// Clears CommissionDate. Reading the property afterwards throws rather than returning
            /// DateTime.MinValue.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetCommissionDateNull() {
                this[this.tableProject.CommissionDateColumn] = global::System.Convert.DBNull;
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsFolderNull() {
                return this.IsNull(this.tableProject.FolderColumn);
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetFolderNull() {
                this[this.tableProject.FolderColumn] = global::System.Convert.DBNull;
            }

            /// <summary>
            /// Returns true when the Location text holds DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsLocationNull() {
                return this.IsNull(this.tableProject.LocationColumn);
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetLocationNull() {
                this[this.tableProject.LocationColumn] = global::System.Convert.DBNull;
            }

            /// <summary>
            /// Guard for Longitude. A cleared coordinate reads as an exception, never as 0.0, so
            /// test here first.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsLongitudeNull() {
                return this.IsNull(this.tableProject.LongitudeColumn);
            }

            /// <summary>
            /// Clears Longitude. Latitude keeps its value, so a row can end up with only one
            /// coordinate set.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetLongitudeNull() {
                this[this.tableProject.LongitudeColumn] = global::System.Convert.DBNull;
            }

            /// <summary>
            /// Guard for Latitude, which works the same way as IsLongitudeNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsLatitudeNull() {
                return this.IsNull(this.tableProject.LatitudeColumn);
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetLatitudeNull() {
                this[this.tableProject.LatitudeColumn] = global::System.Convert.DBNull;
            }

            /// <summary>
            /// Guard for TimeBias. A DBNull bias is distinct from a stored 0.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsTimeBiasNull() {
                return this.IsNull(this.tableProject.TimeBiasColumn);
            }

            /// <summary>
            /// Clears TimeBias to DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetTimeBiasNull() {
                this[this.tableProject.TimeBiasColumn] = global::System.Convert.DBNull;
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsStandardTextNull() {
                return this.IsNull(this.tableProject.StandardTextColumn);
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetStandardTextNull() {
                this[this.tableProject.StandardTextColumn] = global::System.Convert.DBNull;
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsSummerTextNull() {
                return this.IsNull(this.tableProject.SummerTextColumn);
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetSummerTextNull() {
                this[this.tableProject.SummerTextColumn] = global::System.Convert.DBNull;
            }

            /// <summary>
            /// Returns true when IPAddress holds DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsIPAddressNull() {
                return this.IsNull(this.tableProject.IPAddressColumn);
            }

            /// <summary>
            /// Clears IPAddress. SubnetMask is left as it is.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetIPAddressNull() {
                this[this.tableProject.IPAddressColumn] = global::System.Convert.DBNull;
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsSubnetMaskNull() {
                return this.IsNull(this.tableProject.SubnetMaskColumn);
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetSubnetMaskNull() {
                this[this.tableProject.SubnetMaskColumn] = global::System.Convert.DBNull;
            }

            /// <summary>
            /// Returns true when LoopA holds DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsLoopANull() {
                return this.IsNull(this.tableProject.LoopAColumn);
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetLoopANull() {
                this[this.tableProject.LoopAColumn] = global::System.Convert.DBNull;
            }

            /// <summary>
            /// Returns true when LoopB holds DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsLoopBNull() {
                return this.IsNull(this.tableProject.LoopBColumn);
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetLoopBNull() {
                this[this.tableProject.LoopBColumn] = global::System.Convert.DBNull;
            }

            /// <summary>
            /// Returns true when TimeServer holds DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsTimeServerNull() {
                return this.IsNull(this.tableProject.TimeServerColumn);
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetTimeServerNull() {
                this[this.tableProject.TimeServerColumn] = global::System.Convert.DBNull;
            }

            /// <summary>
            /// Guard for SyncTime. A true result means the getter would throw instead of returning
            /// a number.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsSyncTimeNull() {
                return this.IsNull(this.tableProject.SyncTimeColumn);
            }

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetSyncTimeNull() {
                this[this.tableProject.SyncTimeColumn] = global::System.Convert.DBNull;
            }

            /// <summary>
            /// Guard for Level. A DBNull Level is distinct from a stored 0.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsLevelNull() {
                return this.IsNull(this.tableProject.LevelColumn);
            }

            /// <summary>
            /// Clears Level to DBNull, the last of the Project table's Is/Set...Null pairs.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetLevelNull() {
                this[this.tableProject.LevelColumn] = global::System.Convert.DBNull;
            }
        }
        
        /// <summary>
        /// Typed row for the Scenes table, with ID, Code, Description, Enabled and Levels. It has
        /// the same shape as SequencesRow, with Levels in place of Steps. ID is read without a
        /// DBNull guard, and the other four columns each have an Is/Set...Null pair.
        /// </summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class ScenesRow : global::System.Data.DataRow {
            /// <summary>
            /// Typed table reference that every accessor in this class uses to find its column.
            /// </summary>
            private ScenesDataTable tableScenes;
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal ScenesRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                // Casts the row's table to ScenesDataTable. It throws InvalidCastException if the
                // builder belongs to another table type.
                this.tableScenes = ((ScenesDataTable)(this.Table));
            }
            
            /// <summary>
            /// An unguarded unbox. A DBNull ID throws InvalidCastException directly, and there is
            /// no IsIDNull to test.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int ID {
                get {
                    return ((int)(this[this.tableScenes.IDColumn]));
                }
                set {
                    this[this.tableScenes.IDColumn] = value;
                }
            }
            
            /// <summary>
            /// Returns Code as a string, or throws StrongTypingException when the cell is DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Code {
                get {
                    try {
                        return ((string)(this[this.tableScenes.CodeColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Code\' in table \'Scenes\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableScenes.CodeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Description {
                get {
                    try {
                        return ((string)(this[this.tableScenes.DescriptionColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Description\' in table \'Scenes\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableScenes.DescriptionColumn] = value;
                }
            }
            
            /// <summary>
            /// Unboxes Enabled as bool. A DBNull cell fails and is rewrapped, so check
            /// IsEnabledNull first.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool Enabled {
                get {
                    try {
                        return ((bool)(this[this.tableScenes.EnabledColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Enabled\' in table \'Scenes\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableScenes.EnabledColumn] = value;
                }
            }
            
            /// <summary>
            /// Returns Levels as a single string. Any list or format inside it is not parsed by
            /// this accessor.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Levels {
                get {
                    try {
                        return ((string)(this[this.tableScenes.LevelsColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Levels\' in table \'Scenes\' is DBNull.", e);
                    }
                }
                set {
                    // Stores the Levels text as given, with no validation of its content.
                    this[this.tableScenes.LevelsColumn] = value;
                }
            }
            
            /// <summary>
            /// Returns true when the scene's Code holds DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsCodeNull() {
                return this.IsNull(this.tableScenes.CodeColumn);
            }
            
            /// <summary>
            /// Clears Code to DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetCodeNull() {
                this[this.tableScenes.CodeColumn] = global::System.Convert.DBNull;
            }
            
            /// <summary>
            /// Returns true when Description holds DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsDescriptionNull() {
                return this.IsNull(this.tableScenes.DescriptionColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetDescriptionNull() {
                this[this.tableScenes.DescriptionColumn] = global::System.Convert.DBNull;
            }
            
            /// <summary>
            /// Returns true when Enabled holds DBNull, the scene's third state beside true and
            /// false.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsEnabledNull() {
                return this.IsNull(this.tableScenes.EnabledColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetEnabledNull() {
                this[this.tableScenes.EnabledColumn] = global::System.Convert.DBNull;
            }
            
            /// <summary>
            /// Guard for the Levels getter. When this returns true, reading Levels throws.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsLevelsNull() {
                return this.IsNull(this.tableScenes.LevelsColumn);
            }
            
            /// <summary>
            /// Clears Levels to DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetLevelsNull() {
                this[this.tableScenes.LevelsColumn] = global::System.Convert.DBNull;
            }
        }
        
        /// <summary>
        /// Typed row for the Sequences table, with ID, Code, Description, Enabled and Steps. It
        /// follows the same pattern as ScenesRow: an unguarded ID, four guarded columns and an
        /// Is/Set...Null pair for each of them.
        /// </summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class SequencesRow : global::System.Data.DataRow {
            /// <summary>
            /// Typed table reference set by the constructor and read by each accessor.
            /// </summary>
            private SequencesDataTable tableSequences;
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal SequencesRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                // Throws InvalidCastException if the row's table is not a SequencesDataTable.
                this.tableSequences = ((SequencesDataTable)(this.Table));
            }
            
            /// <summary>
            /// An unguarded unbox, like the other ID getters here. DBNull gives
            /// InvalidCastException, not StrongTypingException.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int ID {
                get {
                    return ((int)(this[this.tableSequences.IDColumn]));
                }
                set {
                    this[this.tableSequences.IDColumn] = value;
                }
            }
            
            /// <summary>
            /// Returns the sequence's Code string, guarded against DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Code {
                get {
                    try {
                        return ((string)(this[this.tableSequences.CodeColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Code\' in table \'Sequences\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableSequences.CodeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Description {
                get {
                    try {
                        return ((string)(this[this.tableSequences.DescriptionColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Description\' in table \'Sequences\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableSequences.DescriptionColumn] = value;
                }
            }
            
            /// <summary>
            /// Unboxes Enabled as bool. Test IsEnabledNull first when the cell may have been
            /// cleared.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool Enabled {
                get {
                    try {
                        return ((bool)(this[this.tableSequences.EnabledColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Enabled\' in table \'Sequences\' is DBNull.", e);
                    }
                }
                set {
                    this[this.tableSequences.EnabledColumn] = value;
                }
            }
            
            /// <summary>
            /// Returns Steps as a single string. The accessor does not split it into individual
            /// steps.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Steps {
                get {
                    try {
                        return ((string)(this[this.tableSequences.StepsColumn]));
                    } catch (global::System.InvalidCastException e) {
                        throw new global::System.Data.StrongTypingException("The value for column \'Steps\' in table \'Sequences\' is DBNull.", e);
                    }
                }
                set {
                    // Stores the Steps text unchanged.
                    this[this.tableSequences.StepsColumn] = value;
                }
            }
            
            /// <summary>
            /// Returns true when the sequence's Code holds DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsCodeNull() {
                return this.IsNull(this.tableSequences.CodeColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetCodeNull() {
                this[this.tableSequences.CodeColumn] = global::System.Convert.DBNull;
            }
            
            /// <summary>
            /// Returns true when Description holds DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsDescriptionNull() {
                return this.IsNull(this.tableSequences.DescriptionColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetDescriptionNull() {
                this[this.tableSequences.DescriptionColumn] = global::System.Convert.DBNull;
            }
            
            /// <summary>
            /// Returns true when Enabled holds DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsEnabledNull() {
                return this.IsNull(this.tableSequences.EnabledColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetEnabledNull() {
                this[this.tableSequences.EnabledColumn] = global::System.Convert.DBNull;
            }
            
            /// <summary>
            /// Guard for the Steps getter. A true result means reading Steps throws
            /// StrongTypingException.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsStepsNull() {
                return this.IsNull(this.tableSequences.StepsColumn);
            }
            
            /// <summary>
            /// Clears Steps to DBNull.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetStepsNull() {
                this[this.tableSequences.StepsColumn] = global::System.Convert.DBNull;
            }
        }
        
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public partial class TimersRow : global::System.Data.DataRow {
            /// <summary>
            /// Typed view of the Timers table, used by the ID accessor to reach IDColumn.
            /// </summary>
            private TimersDataTable tableTimers;
            
            /// <summary>
            /// Internal constructor, so rows come from the table's own row-creation path. The cast
            /// below ties the row to a TimersDataTable.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal TimersRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb) {
                // Throws InvalidCastException if the builder's table is not a TimersDataTable.
                this.tableTimers = ((TimersDataTable)(this.Table));
            }
            
            /// <summary>
            /// Unboxes ID as int without a DBNull guard. A DBNull cell throws InvalidCastException
            /// directly.
            /// </summary>
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int ID {
                get {
                    return ((int)(this[this.tableTimers.IDColumn]));
                }
                set {
                    // Stores the int as given. This accessor does not check whether any profile
                    // refers to the value.
                    this[this.tableTimers.IDColumn] = value;
                }
            }
        }
    }
}
#pragma warning restore 1591
