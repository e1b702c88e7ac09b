/*
 * Writes every pending change in a dali_blankDataSet back to the database through the table
 * adapters assigned to this component's properties, inside a single transaction on one shared
 * connection. UpdateAll checks that the assigned adapters agree on a connection string and picks a
 * working connection through the Connection property, opening it if it is closed. It then points
 * each adapter at that connection and transaction and switches off AcceptChangesDuringUpdate.
 * Inserts and updates run in the order UpdateOrder selects, deletes run after both in the reverse
 * table order, and the saved rows are accepted only after the commit. On failure the transaction
 * is rolled back and the dataset is restored, and in every case each adapter's connection,
 * transaction and flag are put back; adapters left null are skipped at every step.
 */
namespace TargetEditor.dali_blankDataSetTableAdapters {
    using System;
    using System.Data;
    using System.Diagnostics;
    using System.Collections;
    using System.Data.Common;
    using System.Data.OleDb;
    using System.ComponentModel;
    using System.Collections.Generic;


    /// <summary>
    ///Support class to help manage hierarchical updating of the data sets within the .xsd file.
    ///</summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
    [global::System.ComponentModel.DesignerCategoryAttribute("code")]
    [global::System.ComponentModel.ToolboxItem(true)]
    [global::System.ComponentModel.DesignerAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerDesigner, Microsoft.VSDesigner" +
        ", Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
    [global::System.ComponentModel.Design.HelpKeywordAttribute("vs.data.TableAdapterManager")]
    public class TableAdapterManager : global::System.ComponentModel.Component {
        
        /// <summary>
        /// Backing field for UpdateOrder. As an enum field it starts at 0, which is
        /// InsertUpdateDelete, so unless a caller sets UpdateInsertDelete, UpdateAll writes new
        /// rows to the database before it writes modified ones.
        /// </summary>
        private TableAdapterManager.UpdateOrderOption _updateOrder;
        
        /// <summary>
        /// Adapter for the ActionLists table. This field and each adapter field below may stay
        /// null. A null adapter drops its table from the connection search, the instance count, the
        /// connection check and every save pass, so that table's pending rows are neither written
        /// nor accepted. ActionLists is written 15th of the 21 tables in the insert and update
        /// passes and 7th in the delete pass.
        /// </summary>
        private ActionListsTableAdapter _actionListsTableAdapter;
        
        /// <summary>
        /// Adapter for Actions. It is written 16th in the insert and update passes, right after
        /// ActionLists, and deleted 6th, right before ActionLists.
        /// </summary>
        private ActionsTableAdapter _actionsTableAdapter;
        
        /// <summary>
        /// Adapter for Categories. It is written 14th in the insert and update passes and deleted
        /// 8th.
        /// </summary>
        private CategoriesTableAdapter _categoriesTableAdapter;
        
        /// <summary>
        /// Adapter for Devices. It is written 12th in the insert and update passes, one place ahead
        /// of DeviceTypes, and deleted 10th, one place after it.
        /// </summary>
        private DevicesTableAdapter _devicesTableAdapter;
        
        /// <summary>
        /// Adapter for DeviceTypes. It is written 13th in the insert and update passes and deleted
        /// 9th.
        /// </summary>
        private DeviceTypesTableAdapter _deviceTypesTableAdapter;
        
        /// <summary>
        /// Adapter for Groups. It is written 20th in the insert and update passes and deleted 2nd,
        /// right after Holidays.
        /// </summary>
        private GroupsTableAdapter _groupsTableAdapter;
        
        /// <summary>
        /// Adapter for Holidays. It is the last table in the insert and update passes and the first
        /// in the delete pass.
        /// </summary>
        private HolidaysTableAdapter _holidaysTableAdapter;
        
        /// <summary>
        /// Adapter for InputProfiles. It is written 19th in the insert and update passes and
        /// deleted 3rd.
        /// </summary>
        private InputProfilesTableAdapter _inputProfilesTableAdapter;
        
        /// <summary>
        /// Adapter for Inputs. It is written 17th in the insert and update passes and deleted 5th.
        /// </summary>
        private InputsTableAdapter _inputsTableAdapter;
        
        /// <summary>
        /// Adapter for InputTypes. It is written 18th in the insert and update passes, after
        /// Inputs, and deleted 4th, before Inputs.
        /// </summary>
        private InputTypesTableAdapter _inputTypesTableAdapter;
        
        /// <summary>
        /// Adapter for Locations. It sits 11th, in the middle, in all three passes.
        /// </summary>
        private LocationsTableAdapter _locationsTableAdapter;
        
        /// <summary>
        /// Adapter for NVs. It is written 4th in the insert and update passes and deleted 18th.
        /// </summary>
        private NVsTableAdapter _nVsTableAdapter;
        
        /// <summary>
        /// Adapter for Outputs. It is written 5th in the insert and update passes and deleted 17th.
        /// </summary>
        private OutputsTableAdapter _outputsTableAdapter;
        
        /// <summary>
        /// Adapter for Overrides. It is written 3rd in the insert and update passes and deleted
        /// 19th.
        /// </summary>
        private OverridesTableAdapter _overridesTableAdapter;
        
        /// <summary>
        /// Adapter for Points. It is the first table in the insert and update passes and the last
        /// in the delete pass.
        /// </summary>
        private PointsTableAdapter _pointsTableAdapter;
        
        /// <summary>
        /// Adapter for Profiles. It is written 2nd in the insert and update passes and deleted
        /// 20th.
        /// </summary>
        private ProfilesTableAdapter _profilesTableAdapter;
        
        /// <summary>
        /// Adapter for Project. It is written 9th in the insert and update passes and deleted 13th.
        /// </summary>
        private ProjectTableAdapter _projectTableAdapter;
        
        /// <summary>
        /// Adapter for Scenes. It is written 10th in the insert and update passes and deleted 12th.
        /// </summary>
        private ScenesTableAdapter _scenesTableAdapter;
        
        /// <summary>
        /// Adapter for Sequences. It is written 8th in the insert and update passes and deleted
        /// 14th.
        /// </summary>
        private SequencesTableAdapter _sequencesTableAdapter;
        
        /// <summary>
        /// Adapter for Timers. It is written 6th in the insert and update passes and deleted 16th.
        /// </summary>
        private TimersTableAdapter _timersTableAdapter;
        
        /// <summary>
        /// Adapter for TimeServers. It is written 7th in the insert and update passes and deleted
        /// 15th.
        /// </summary>
        private TimeServersTableAdapter _timeServersTableAdapter;
        
        /// <summary>
        /// When true, UpdateAll merges a full copy of the dataset into a new DataSet before it
        /// writes anything. On any failure it clears the caller's dataset and merges that copy
        /// back. The field starts false; in that case, after a failure only the inserted rows are
        /// reset.
        /// </summary>
        private bool _backupDataSetBeforeUpdate;

        /// <summary>
        /// Connection set through the Connection setter. While it is non-null, Connection returns
        /// it ahead of every adapter's connection, and MatchTableAdapterConnection accepts each
        /// adapter without comparing connection strings.
        /// </summary>
        private IDbConnection _connection;
        
        /// <summary>
        /// Chooses whether UpdateAll runs the insert pass or the update pass first. The delete pass
        /// comes last under either option.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public TableAdapterManager.UpdateOrderOption UpdateOrder {
            get {
                return this._updateOrder;
            }
            set {
                this._updateOrder = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.EditorAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microso" +
            "ft.VSDesigner, Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" +
            "", "System.Drawing.Design.UITypeEditor")]
        public ActionListsTableAdapter ActionListsTableAdapter {
            get {
                return this._actionListsTableAdapter;
            }
            // The setter stores the adapter without looking at its connection. A connection string
            // that disagrees with the others is caught only when UpdateAll runs, and it surfaces
            // there as an ArgumentException. The same holds for each adapter property below.
            set {
                this._actionListsTableAdapter = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.EditorAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microso" +
            "ft.VSDesigner, Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" +
            "", "System.Drawing.Design.UITypeEditor")]
        public ActionsTableAdapter ActionsTableAdapter {
            get {
                return this._actionsTableAdapter;
            }
            set {
                this._actionsTableAdapter = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.EditorAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microso" +
            "ft.VSDesigner, Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" +
            "", "System.Drawing.Design.UITypeEditor")]
        public CategoriesTableAdapter CategoriesTableAdapter {
            get {
                return this._categoriesTableAdapter;
            }
            set {
                this._categoriesTableAdapter = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.EditorAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microso" +
            "ft.VSDesigner, Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" +
            "", "System.Drawing.Design.UITypeEditor")]
        public DevicesTableAdapter DevicesTableAdapter {
            get {
                return this._devicesTableAdapter;
            }
            set {
                this._devicesTableAdapter = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.EditorAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microso" +
            "ft.VSDesigner, Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" +
            "", "System.Drawing.Design.UITypeEditor")]
        public DeviceTypesTableAdapter DeviceTypesTableAdapter {
            get {
                return this._deviceTypesTableAdapter;
            }
            set {
                this._deviceTypesTableAdapter = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.EditorAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microso" +
            "ft.VSDesigner, Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" +
            "", "System.Drawing.Design.UITypeEditor")]
        public GroupsTableAdapter GroupsTableAdapter {
            get {
                return this._groupsTableAdapter;
            }
            set {
                this._groupsTableAdapter = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.EditorAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microso" +
            "ft.VSDesigner, Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" +
            "", "System.Drawing.Design.UITypeEditor")]
        public HolidaysTableAdapter HolidaysTableAdapter {
            get {
                return this._holidaysTableAdapter;
            }
            set {
                this._holidaysTableAdapter = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.EditorAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microso" +
            "ft.VSDesigner, Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" +
            "", "System.Drawing.Design.UITypeEditor")]
        public InputProfilesTableAdapter InputProfilesTableAdapter {
            get {
                return this._inputProfilesTableAdapter;
            }
            set {
                this._inputProfilesTableAdapter = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.EditorAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microso" +
            "ft.VSDesigner, Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" +
            "", "System.Drawing.Design.UITypeEditor")]
        public InputsTableAdapter InputsTableAdapter {
            get {
                return this._inputsTableAdapter;
            }
            set {
                this._inputsTableAdapter = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.EditorAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microso" +
            "ft.VSDesigner, Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" +
            "", "System.Drawing.Design.UITypeEditor")]
        public InputTypesTableAdapter InputTypesTableAdapter {
            get {
                return this._inputTypesTableAdapter;
            }
            set {
                this._inputTypesTableAdapter = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.EditorAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microso" +
            "ft.VSDesigner, Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" +
            "", "System.Drawing.Design.UITypeEditor")]
        public LocationsTableAdapter LocationsTableAdapter {
            get {
                return this._locationsTableAdapter;
            }
            set {
                this._locationsTableAdapter = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.EditorAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microso" +
            "ft.VSDesigner, Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" +
            "", "System.Drawing.Design.UITypeEditor")]
        public NVsTableAdapter NVsTableAdapter {
            get {
                return this._nVsTableAdapter;
            }
            set {
                this._nVsTableAdapter = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.EditorAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microso" +
            "ft.VSDesigner, Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" +
            "", "System.Drawing.Design.UITypeEditor")]
        public OutputsTableAdapter OutputsTableAdapter {
            get {
                return this._outputsTableAdapter;
            }
            set {
                this._outputsTableAdapter = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.EditorAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microso" +
            "ft.VSDesigner, Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" +
            "", "System.Drawing.Design.UITypeEditor")]
        public OverridesTableAdapter OverridesTableAdapter {
            get {
                return this._overridesTableAdapter;
            }
            set {
                this._overridesTableAdapter = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.EditorAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microso" +
            "ft.VSDesigner, Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" +
            "", "System.Drawing.Design.UITypeEditor")]
        public PointsTableAdapter PointsTableAdapter {
            get {
                return this._pointsTableAdapter;
            }
            set {
                this._pointsTableAdapter = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.EditorAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microso" +
            "ft.VSDesigner, Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" +
            "", "System.Drawing.Design.UITypeEditor")]
        public ProfilesTableAdapter ProfilesTableAdapter {
            get {
                return this._profilesTableAdapter;
            }
            set {
                this._profilesTableAdapter = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.EditorAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microso" +
            "ft.VSDesigner, Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" +
            "", "System.Drawing.Design.UITypeEditor")]
        public ProjectTableAdapter ProjectTableAdapter {
            get {
                return this._projectTableAdapter;
            }
            set {
                this._projectTableAdapter = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.EditorAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microso" +
            "ft.VSDesigner, Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" +
            "", "System.Drawing.Design.UITypeEditor")]
        public ScenesTableAdapter ScenesTableAdapter {
            get {
                return this._scenesTableAdapter;
            }
            set {
                this._scenesTableAdapter = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.EditorAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microso" +
            "ft.VSDesigner, Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" +
            "", "System.Drawing.Design.UITypeEditor")]
        public SequencesTableAdapter SequencesTableAdapter {
            get {
                return this._sequencesTableAdapter;
            }
            set {
                this._sequencesTableAdapter = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.EditorAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microso" +
            "ft.VSDesigner, Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" +
            "", "System.Drawing.Design.UITypeEditor")]
        public TimersTableAdapter TimersTableAdapter {
            get {
                return this._timersTableAdapter;
            }
            set {
                this._timersTableAdapter = value;
            }
        }
        
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.EditorAttribute("Microsoft.VSDesigner.DataSource.Design.TableAdapterManagerPropertyEditor, Microso" +
            "ft.VSDesigner, Version=8.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a" +
            "", "System.Drawing.Design.UITypeEditor")]
        public TimeServersTableAdapter TimeServersTableAdapter {
            get {
                return this._timeServersTableAdapter;
            }
            set {
                // Last adapter property. As with the others, assigning null here is how its table
                // is left out of UpdateAll.
                this._timeServersTableAdapter = value;
            }
        }
        
        /// <summary>
        /// The backup is a full Merge of the dataset, so turning this on costs a copy of every
        /// table and row on each UpdateAll call that has changes. Calls with no pending changes
        /// return before the copy is made.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public bool BackupDataSetBeforeUpdate {
            get {
                return this._backupDataSetBeforeUpdate;
            }
            set {
                this._backupDataSetBeforeUpdate = value;
            }
        }

        /// <summary>
        /// Connection that UpdateAll opens and runs its transaction on. The getter prefers the
        /// field set through the setter and otherwise falls back to the connection of the first
        /// assigned adapter that has one, testing the adapters in the fixed order below.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.Browsable(false)]
        public IDbConnection Connection {
            get {
                // An explicitly assigned connection wins outright, whatever connections the
                // adapters hold.
                if ((this._connection != null)) {
                    return this._connection;
                }
                // The fallback search runs in property order, which is not the save order.
                // Example: with the field null, no ActionLists adapter, and an Actions adapter
                // whose Connection is set, the Actions connection is returned and no later adapter
                // is read.
                if (((this._actionListsTableAdapter != null) 
                            && (this._actionListsTableAdapter.Connection != null))) {
                    return this._actionListsTableAdapter.Connection;
                }
                if (((this._actionsTableAdapter != null) 
                            && (this._actionsTableAdapter.Connection != null))) {
                    return this._actionsTableAdapter.Connection;
                }
                if (((this._categoriesTableAdapter != null) 
                            && (this._categoriesTableAdapter.Connection != null))) {
                    return this._categoriesTableAdapter.Connection;
                }
                if (((this._devicesTableAdapter != null) 
                            && (this._devicesTableAdapter.Connection != null))) {
                    return this._devicesTableAdapter.Connection;
                }
                if (((this._deviceTypesTableAdapter != null) 
                            && (this._deviceTypesTableAdapter.Connection != null))) {
                    return this._deviceTypesTableAdapter.Connection;
                }
                if (((this._groupsTableAdapter != null) 
                            && (this._groupsTableAdapter.Connection != null))) {
                    return this._groupsTableAdapter.Connection;
                }
                if (((this._holidaysTableAdapter != null) 
                            && (this._holidaysTableAdapter.Connection != null))) {
                    return this._holidaysTableAdapter.Connection;
                }
                if (((this._inputProfilesTableAdapter != null) 
                            && (this._inputProfilesTableAdapter.Connection != null))) {
                    return this._inputProfilesTableAdapter.Connection;
                }
                if (((this._inputsTableAdapter != null) 
                            && (this._inputsTableAdapter.Connection != null))) {
                    return this._inputsTableAdapter.Connection;
                }
                if (((this._inputTypesTableAdapter != null) 
                            && (this._inputTypesTableAdapter.Connection != null))) {
                    return this._inputTypesTableAdapter.Connection;
                }
                if (((this._locationsTableAdapter != null) 
                            && (this._locationsTableAdapter.Connection != null))) {
                    return this._locationsTableAdapter.Connection;
                }
                if (((this._nVsTableAdapter != null) 
                            && (this._nVsTableAdapter.Connection != null))) {
                    return this._nVsTableAdapter.Connection;
                }
                if (((this._outputsTableAdapter != null) 
                            && (this._outputsTableAdapter.Connection != null))) {
                    return this._outputsTableAdapter.Connection;
                }
                if (((this._overridesTableAdapter != null) 
                            && (this._overridesTableAdapter.Connection != null))) {
                    return this._overridesTableAdapter.Connection;
                }
                if (((this._pointsTableAdapter != null) 
                            && (this._pointsTableAdapter.Connection != null))) {
                    return this._pointsTableAdapter.Connection;
                }
                if (((this._profilesTableAdapter != null) 
                            && (this._profilesTableAdapter.Connection != null))) {
                    return this._profilesTableAdapter.Connection;
                }
                if (((this._projectTableAdapter != null) 
                            && (this._projectTableAdapter.Connection != null))) {
                    return this._projectTableAdapter.Connection;
                }
                if (((this._scenesTableAdapter != null) 
                            && (this._scenesTableAdapter.Connection != null))) {
                    return this._scenesTableAdapter.Connection;
                }
                if (((this._sequencesTableAdapter != null) 
                            && (this._sequencesTableAdapter.Connection != null))) {
                    return this._sequencesTableAdapter.Connection;
                }
                if (((this._timersTableAdapter != null) 
                            && (this._timersTableAdapter.Connection != null))) {
                    return this._timersTableAdapter.Connection;
                }
                if (((this._timeServersTableAdapter != null) 
                            && (this._timeServersTableAdapter.Connection != null))) {
                    return this._timeServersTableAdapter.Connection;
                }
                // Reached when the field is null and no assigned adapter has a connection,
                // including when no adapter is assigned at all. UpdateAll turns this null into an
                // ApplicationException before it opens anything.
                return null;
            }
            set {
                // Assigning a non-null connection here makes it win over every adapter's
                // connection and switches off the connection-string comparison in
                // MatchTableAdapterConnection. Assigning null brings back the fallback search.
                this._connection = value;
            }
        }
        
        /// <summary>
        /// Number of adapter properties currently non-null, from 0 to 21. It reads only the fields,
        /// so an adapter counts even when its own connection is null.
        /// </summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        [global::System.ComponentModel.Browsable(false)]
        public int TableAdapterInstanceCount {
            get {
                // Each non-null adapter adds one. Example: with only Points, Profiles and Project
                // assigned, three checks pass and the property returns 3.
                int count = 0;
                if ((this._actionListsTableAdapter != null)) {
                    count = (count + 1);
                }
                if ((this._actionsTableAdapter != null)) {
                    count = (count + 1);
                }
                if ((this._categoriesTableAdapter != null)) {
                    count = (count + 1);
                }
                if ((this._devicesTableAdapter != null)) {
                    count = (count + 1);
                }
                if ((this._deviceTypesTableAdapter != null)) {
                    count = (count + 1);
                }
                if ((this._groupsTableAdapter != null)) {
                    count = (count + 1);
                }
                if ((this._holidaysTableAdapter != null)) {
                    count = (count + 1);
                }
                if ((this._inputProfilesTableAdapter != null)) {
                    count = (count + 1);
                }
                if ((this._inputsTableAdapter != null)) {
                    count = (count + 1);
                }
                if ((this._inputTypesTableAdapter != null)) {
                    count = (count + 1);
                }
                if ((this._locationsTableAdapter != null)) {
                    count = (count + 1);
                }
                if ((this._nVsTableAdapter != null)) {
                    count = (count + 1);
                }
                if ((this._outputsTableAdapter != null)) {
                    count = (count + 1);
                }
                if ((this._overridesTableAdapter != null)) {
                    count = (count + 1);
                }
                if ((this._pointsTableAdapter != null)) {
                    count = (count + 1);
                }
                if ((this._profilesTableAdapter != null)) {
                    count = (count + 1);
                }
                if ((this._projectTableAdapter != null)) {
                    count = (count + 1);
                }
                if ((this._scenesTableAdapter != null)) {
                    count = (count + 1);
                }
                if ((this._sequencesTableAdapter != null)) {
                    count = (count + 1);
                }
                if ((this._timersTableAdapter != null)) {
                    count = (count + 1);
                }
                if ((this._timeServersTableAdapter != null)) {
                    count = (count + 1);
                }
                return count;
            }
        }
        
        /// <summary>
        ///Update rows in top-down order.
        ///</summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private int UpdateUpdatedRows(dali_blankDataSet dataSet, List<DataRow> allChangedRows, List<DataRow> allAddedRows) {
            // Running total of the counts the adapters report, returned to UpdateAll. Tables are
            // visited from Points to Holidays, the same order as the insert pass and the reverse
            // of the delete pass.
            int result = 0;
            // Each table block runs only when its adapter is assigned; a table without an adapter
            // keeps its modified rows pending.
            if ((this._pointsTableAdapter != null)) {
                // Select with no filter and no sort, restricted to ModifiedCurrent, returns the
                // rows whose state is Modified. Added, deleted and unchanged rows are not
                // returned.
                DataRow[] updatedRows = dataSet.Points.Select(null, null, DataViewRowState.ModifiedCurrent);
                // Drops rows the insert pass has already sent. Under UpdateInsertDelete this pass
                // runs first, allAddedRows is still empty, and the array comes back unchanged.
                updatedRows = this.GetRealUpdatedRows(updatedRows, allAddedRows);
                // A table with nothing left to update is skipped, so its adapter is not called and
                // nothing is recorded for it.
                if (((updatedRows != null) 
                            && (0 < updatedRows.Length))) {
                    // Adds the count the adapter reports, not the length of the array. Example: if
                    // Points reports 3, Profiles reports 2 and no other table has updates, the
                    // method returns 5.
                    result = (result + this._pointsTableAdapter.Update(updatedRows));
                    // Recorded so that UpdateAll can call AcceptChanges on these rows after the
                    // commit, because the adapters were told not to accept rows themselves.
                    allChangedRows.AddRange(updatedRows);
                }
            }
            if ((this._profilesTableAdapter != null)) {
                DataRow[] updatedRows = dataSet.Profiles.Select(null, null, DataViewRowState.ModifiedCurrent);
                updatedRows = this.GetRealUpdatedRows(updatedRows, allAddedRows);
                if (((updatedRows != null) 
                            && (0 < updatedRows.Length))) {
                    result = (result + this._profilesTableAdapter.Update(updatedRows));
                    allChangedRows.AddRange(updatedRows);
                }
            }
            if ((this._overridesTableAdapter != null)) {
                DataRow[] updatedRows = dataSet.Overrides.Select(null, null, DataViewRowState.ModifiedCurrent);
                updatedRows = this.GetRealUpdatedRows(updatedRows, allAddedRows);
                if (((updatedRows != null) 
                            && (0 < updatedRows.Length))) {
                    result = (result + this._overridesTableAdapter.Update(updatedRows));
                    allChangedRows.AddRange(updatedRows);
                }
            }
            if ((this._nVsTableAdapter != null)) {
                DataRow[] updatedRows = dataSet.NVs.Select(null, null, DataViewRowState.ModifiedCurrent);
                updatedRows = this.GetRealUpdatedRows(updatedRows, allAddedRows);
                if (((updatedRows != null) 
                            && (0 < updatedRows.Length))) {
                    result = (result + this._nVsTableAdapter.Update(updatedRows));
                    allChangedRows.AddRange(updatedRows);
                }
            }
            if ((this._outputsTableAdapter != null)) {
                DataRow[] updatedRows = dataSet.Outputs.Select(null, null, DataViewRowState.ModifiedCurrent);
                updatedRows = this.GetRealUpdatedRows(updatedRows, allAddedRows);
                if (((updatedRows != null) 
                            && (0 < updatedRows.Length))) {
                    result = (result + this._outputsTableAdapter.Update(updatedRows));
                    allChangedRows.AddRange(updatedRows);
                }
            }
            if ((this._timersTableAdapter != null)) {
                DataRow[] updatedRows = dataSet.Timers.Select(null, null, DataViewRowState.ModifiedCurrent);
                updatedRows = this.GetRealUpdatedRows(updatedRows, allAddedRows);
                if (((updatedRows != null) 
                            && (0 < updatedRows.Length))) {
                    result = (result + this._timersTableAdapter.Update(updatedRows));
                    allChangedRows.AddRange(updatedRows);
                }
            }
            if ((this._timeServersTableAdapter != null)) {
                DataRow[] updatedRows = dataSet.TimeServers.Select(null, null, DataViewRowState.ModifiedCurrent);
                updatedRows = this.GetRealUpdatedRows(updatedRows, allAddedRows);
                if (((updatedRows != null) 
                            && (0 < updatedRows.Length))) {
                    result = (result + this._timeServersTableAdapter.Update(updatedRows));
                    allChangedRows.AddRange(updatedRows);
                }
            }
            if ((this._sequencesTableAdapter != null)) {
                DataRow[] updatedRows = dataSet.Sequences.Select(null, null, DataViewRowState.ModifiedCurrent);
                updatedRows = this.GetRealUpdatedRows(updatedRows, allAddedRows);
                if (((updatedRows != null) 
                            && (0 < updatedRows.Length))) {
                    result = (result + this._sequencesTableAdapter.Update(updatedRows));
                    allChangedRows.AddRange(updatedRows);
                }
            }
            if ((this._projectTableAdapter != null)) {
                DataRow[] updatedRows = dataSet.Project.Select(null, null, DataViewRowState.ModifiedCurrent);
                updatedRows = this.GetRealUpdatedRows(updatedRows, allAddedRows);
                if (((updatedRows != null) 
                            && (0 < updatedRows.Length))) {
                    result = (result + this._projectTableAdapter.Update(updatedRows));
                    allChangedRows.AddRange(updatedRows);
                }
            }
            if ((this._scenesTableAdapter != null)) {
                DataRow[] updatedRows = dataSet.Scenes.Select(null, null, DataViewRowState.ModifiedCurrent);
                updatedRows = this.GetRealUpdatedRows(updatedRows, allAddedRows);
                if (((updatedRows != null) 
                            && (0 < updatedRows.Length))) {
                    result = (result + this._scenesTableAdapter.Update(updatedRows));
                    allChangedRows.AddRange(updatedRows);
                }
            }
            if ((this._locationsTableAdapter != null)) {
                DataRow[] updatedRows = dataSet.Locations.Select(null, null, DataViewRowState.ModifiedCurrent);
                updatedRows = this.GetRealUpdatedRows(updatedRows, allAddedRows);
                if (((updatedRows != null) 
                            && (0 < updatedRows.Length))) {
                    result = (result + this._locationsTableAdapter.Update(updatedRows));
                    allChangedRows.AddRange(updatedRows);
                }
            }
            if ((this._devicesTableAdapter != null)) {
                DataRow[] updatedRows = dataSet.Devices.Select(null, null, DataViewRowState.ModifiedCurrent);
                updatedRows = this.GetRealUpdatedRows(updatedRows, allAddedRows);
                if (((updatedRows != null) 
                            && (0 < updatedRows.Length))) {
                    result = (result + this._devicesTableAdapter.Update(updatedRows));
                    allChangedRows.AddRange(updatedRows);
                }
            }
            if ((this._deviceTypesTableAdapter != null)) {
                DataRow[] updatedRows = dataSet.DeviceTypes.Select(null, null, DataViewRowState.ModifiedCurrent);
                updatedRows = this.GetRealUpdatedRows(updatedRows, allAddedRows);
                if (((updatedRows != null) 
                            && (0 < updatedRows.Length))) {
                    result = (result + this._deviceTypesTableAdapter.Update(updatedRows));
                    allChangedRows.AddRange(updatedRows);
                }
            }
            if ((this._categoriesTableAdapter != null)) {
                DataRow[] updatedRows = dataSet.Categories.Select(null, null, DataViewRowState.ModifiedCurrent);
                updatedRows = this.GetRealUpdatedRows(updatedRows, allAddedRows);
                if (((updatedRows != null) 
                            && (0 < updatedRows.Length))) {
                    result = (result + this._categoriesTableAdapter.Update(updatedRows));
                    allChangedRows.AddRange(updatedRows);
                }
            }
            if ((this._actionListsTableAdapter != null)) {
                DataRow[] updatedRows = dataSet.ActionLists.Select(null, null, DataViewRowState.ModifiedCurrent);
                updatedRows = this.GetRealUpdatedRows(updatedRows, allAddedRows);
                if (((updatedRows != null) 
                            && (0 < updatedRows.Length))) {
                    result = (result + this._actionListsTableAdapter.Update(updatedRows));
                    allChangedRows.AddRange(updatedRows);
                }
            }
            if ((this._actionsTableAdapter != null)) {
                DataRow[] updatedRows = dataSet.Actions.Select(null, null, DataViewRowState.ModifiedCurrent);
                updatedRows = this.GetRealUpdatedRows(updatedRows, allAddedRows);
                if (((updatedRows != null) 
                            && (0 < updatedRows.Length))) {
                    result = (result + this._actionsTableAdapter.Update(updatedRows));
                    allChangedRows.AddRange(updatedRows);
                }
            }
            if ((this._inputsTableAdapter != null)) {
                DataRow[] updatedRows = dataSet.Inputs.Select(null, null, DataViewRowState.ModifiedCurrent);
                updatedRows = this.GetRealUpdatedRows(updatedRows, allAddedRows);
                if (((updatedRows != null) 
                            && (0 < updatedRows.Length))) {
                    result = (result + this._inputsTableAdapter.Update(updatedRows));
                    allChangedRows.AddRange(updatedRows);
                }
            }
            if ((this._inputTypesTableAdapter != null)) {
                DataRow[] updatedRows = dataSet.InputTypes.Select(null, null, DataViewRowState.ModifiedCurrent);
                updatedRows = this.GetRealUpdatedRows(updatedRows, allAddedRows);
                if (((updatedRows != null) 
                            && (0 < updatedRows.Length))) {
                    result = (result + this._inputTypesTableAdapter.Update(updatedRows));
                    allChangedRows.AddRange(updatedRows);
                }
            }
            if ((this._inputProfilesTableAdapter != null)) {
                DataRow[] updatedRows = dataSet.InputProfiles.Select(null, null, DataViewRowState.ModifiedCurrent);
                updatedRows = this.GetRealUpdatedRows(updatedRows, allAddedRows);
                if (((updatedRows != null) 
                            && (0 < updatedRows.Length))) {
                    result = (result + this._inputProfilesTableAdapter.Update(updatedRows));
                    allChangedRows.AddRange(updatedRows);
                }
            }
            if ((this._groupsTableAdapter != null)) {
                DataRow[] updatedRows = dataSet.Groups.Select(null, null, DataViewRowState.ModifiedCurrent);
                updatedRows = this.GetRealUpdatedRows(updatedRows, allAddedRows);
                if (((updatedRows != null) 
                            && (0 < updatedRows.Length))) {
                    result = (result + this._groupsTableAdapter.Update(updatedRows));
                    allChangedRows.AddRange(updatedRows);
                }
            }
            if ((this._holidaysTableAdapter != null)) {
                DataRow[] updatedRows = dataSet.Holidays.Select(null, null, DataViewRowState.ModifiedCurrent);
                updatedRows = this.GetRealUpdatedRows(updatedRows, allAddedRows);
                if (((updatedRows != null) 
                            && (0 < updatedRows.Length))) {
                    // Holidays is the last table visited. After it, the summed counts go back to
                    // UpdateAll.
                    result = (result + this._holidaysTableAdapter.Update(updatedRows));
                    allChangedRows.AddRange(updatedRows);
                }
            }
            return result;
        }
        
        /// <summary>
        ///Insert rows in top-down order.
        ///</summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private int UpdateInsertedRows(dali_blankDataSet dataSet, List<DataRow> allAddedRows) {
            // Running total of the insert counts the adapters report, gathered in the same table
            // order as the update pass.
            int result = 0;
            if ((this._pointsTableAdapter != null)) {
                // Added selects rows created in the dataset and not yet accepted. Because
                // AcceptChangesDuringUpdate is off during UpdateAll, rows stay Added after their
                // insert, so allAddedRows is what tells later steps which rows were already sent.
                DataRow[] addedRows = dataSet.Points.Select(null, null, DataViewRowState.Added);
                if (((addedRows != null) 
                            && (0 < addedRows.Length))) {
                    // The adapter writes just this table's added rows; rows of tables later in the
                    // order have not been sent yet.
                    result = (result + this._pointsTableAdapter.Update(addedRows));
                    // allAddedRows feeds three later steps: GetRealUpdatedRows filters against it,
                    // the commit step accepts these rows, and the failure path resets them to
                    // Added.
                    allAddedRows.AddRange(addedRows);
                }
            }
            if ((this._profilesTableAdapter != null)) {
                DataRow[] addedRows = dataSet.Profiles.Select(null, null, DataViewRowState.Added);
                if (((addedRows != null) 
                            && (0 < addedRows.Length))) {
                    result = (result + this._profilesTableAdapter.Update(addedRows));
                    allAddedRows.AddRange(addedRows);
                }
            }
            if ((this._overridesTableAdapter != null)) {
                DataRow[] addedRows = dataSet.Overrides.Select(null, null, DataViewRowState.Added);
                if (((addedRows != null) 
                            && (0 < addedRows.Length))) {
                    result = (result + this._overridesTableAdapter.Update(addedRows));
                    allAddedRows.AddRange(addedRows);
                }
            }
            if ((this._nVsTableAdapter != null)) {
                DataRow[] addedRows = dataSet.NVs.Select(null, null, DataViewRowState.Added);
                if (((addedRows != null) 
                            && (0 < addedRows.Length))) {
                    result = (result + this._nVsTableAdapter.Update(addedRows));
                    allAddedRows.AddRange(addedRows);
                }
            }
            if ((this._outputsTableAdapter != null)) {
                DataRow[] addedRows = dataSet.Outputs.Select(null, null, DataViewRowState.Added);
                if (((addedRows != null) 
                            && (0 < addedRows.Length))) {
                    result = (result + this._outputsTableAdapter.Update(addedRows));
                    allAddedRows.AddRange(addedRows);
                }
            }
            if ((this._timersTableAdapter != null)) {
                DataRow[] addedRows = dataSet.Timers.Select(null, null, DataViewRowState.Added);
                if (((addedRows != null) 
                            && (0 < addedRows.Length))) {
                    result = (result + this._timersTableAdapter.Update(addedRows));
                    allAddedRows.AddRange(addedRows);
                }
            }
            if ((this._timeServersTableAdapter != null)) {
                DataRow[] addedRows = dataSet.TimeServers.Select(null, null, DataViewRowState.Added);
                if (((addedRows != null) 
                            && (0 < addedRows.Length))) {
                    result = (result + this._timeServersTableAdapter.Update(addedRows));
                    allAddedRows.AddRange(addedRows);
                }
            }
            if ((this._sequencesTableAdapter != null)) {
                DataRow[] addedRows = dataSet.Sequences.Select(null, null, DataViewRowState.Added);
                if (((addedRows != null) 
                            && (0 < addedRows.Length))) {
                    result = (result + this._sequencesTableAdapter.Update(addedRows));
                    allAddedRows.AddRange(addedRows);
                }
            }
            if ((this._projectTableAdapter != null)) {
                DataRow[] addedRows = dataSet.Project.Select(null, null, DataViewRowState.Added);
                if (((addedRows != null) 
                            && (0 < addedRows.Length))) {
                    result = (result + this._projectTableAdapter.Update(addedRows));
                    allAddedRows.AddRange(addedRows);
                }
            }
            if ((this._scenesTableAdapter != null)) {
                DataRow[] addedRows = dataSet.Scenes.Select(null, null, DataViewRowState.Added);
                if (((addedRows != null) 
                            && (0 < addedRows.Length))) {
                    result = (result + this._scenesTableAdapter.Update(addedRows));
                    allAddedRows.AddRange(addedRows);
                }
            }
            if ((this._locationsTableAdapter != null)) {
                DataRow[] addedRows = dataSet.Locations.Select(null, null, DataViewRowState.Added);
                if (((addedRows != null) 
                            && (0 < addedRows.Length))) {
                    result = (result + this._locationsTableAdapter.Update(addedRows));
                    allAddedRows.AddRange(addedRows);
                }
            }
            if ((this._devicesTableAdapter != null)) {
                DataRow[] addedRows = dataSet.Devices.Select(null, null, DataViewRowState.Added);
                if (((addedRows != null) 
                            && (0 < addedRows.Length))) {
                    result = (result + this._devicesTableAdapter.Update(addedRows));
                    allAddedRows.AddRange(addedRows);
                }
            }
            if ((this._deviceTypesTableAdapter != null)) {
                DataRow[] addedRows = dataSet.DeviceTypes.Select(null, null, DataViewRowState.Added);
                if (((addedRows != null) 
                            && (0 < addedRows.Length))) {
                    result = (result + this._deviceTypesTableAdapter.Update(addedRows));
                    allAddedRows.AddRange(addedRows);
                }
            }
            if ((this._categoriesTableAdapter != null)) {
                DataRow[] addedRows = dataSet.Categories.Select(null, null, DataViewRowState.Added);
                if (((addedRows != null) 
                            && (0 < addedRows.Length))) {
                    result = (result + this._categoriesTableAdapter.Update(addedRows));
                    allAddedRows.AddRange(addedRows);
                }
            }
            if ((this._actionListsTableAdapter != null)) {
                DataRow[] addedRows = dataSet.ActionLists.Select(null, null, DataViewRowState.Added);
                if (((addedRows != null) 
                            && (0 < addedRows.Length))) {
                    result = (result + this._actionListsTableAdapter.Update(addedRows));
                    allAddedRows.AddRange(addedRows);
                }
            }
            if ((this._actionsTableAdapter != null)) {
                DataRow[] addedRows = dataSet.Actions.Select(null, null, DataViewRowState.Added);
                if (((addedRows != null) 
                            && (0 < addedRows.Length))) {
                    result = (result + this._actionsTableAdapter.Update(addedRows));
                    allAddedRows.AddRange(addedRows);
                }
            }
            if ((this._inputsTableAdapter != null)) {
                DataRow[] addedRows = dataSet.Inputs.Select(null, null, DataViewRowState.Added);
                if (((addedRows != null) 
                            && (0 < addedRows.Length))) {
                    result = (result + this._inputsTableAdapter.Update(addedRows));
                    allAddedRows.AddRange(addedRows);
                }
            }
            if ((this._inputTypesTableAdapter != null)) {
                DataRow[] addedRows = dataSet.InputTypes.Select(null, null, DataViewRowState.Added);
                if (((addedRows != null) 
                            && (0 < addedRows.Length))) {
                    result = (result + this._inputTypesTableAdapter.Update(addedRows));
                    allAddedRows.AddRange(addedRows);
                }
            }
            if ((this._inputProfilesTableAdapter != null)) {
                DataRow[] addedRows = dataSet.InputProfiles.Select(null, null, DataViewRowState.Added);
                if (((addedRows != null) 
                            && (0 < addedRows.Length))) {
                    result = (result + this._inputProfilesTableAdapter.Update(addedRows));
                    allAddedRows.AddRange(addedRows);
                }
            }
            if ((this._groupsTableAdapter != null)) {
                DataRow[] addedRows = dataSet.Groups.Select(null, null, DataViewRowState.Added);
                if (((addedRows != null) 
                            && (0 < addedRows.Length))) {
                    result = (result + this._groupsTableAdapter.Update(addedRows));
                    allAddedRows.AddRange(addedRows);
                }
            }
            if ((this._holidaysTableAdapter != null)) {
                DataRow[] addedRows = dataSet.Holidays.Select(null, null, DataViewRowState.Added);
                if (((addedRows != null) 
                            && (0 < addedRows.Length))) {
                    // Holidays is inserted last, after Groups; the total then goes back to
                    // UpdateAll.
                    result = (result + this._holidaysTableAdapter.Update(addedRows));
                    allAddedRows.AddRange(addedRows);
                }
            }
            return result;
        }
        
        /// <summary>
        ///Delete rows in bottom-up order.
        ///</summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private int UpdateDeletedRows(dali_blankDataSet dataSet, List<DataRow> allChangedRows) {
            // Deletes run in exactly the reverse table order of the insert and update passes, from
            // Holidays down to Points, so rows in tables listed later are removed before rows in
            // tables listed earlier.
            int result = 0;
            if ((this._holidaysTableAdapter != null)) {
                // Deleted selects rows marked for deletion. Such rows keep only their original
                // version, which is why the adapter receives them as rows rather than as current
                // values.
                DataRow[] deletedRows = dataSet.Holidays.Select(null, null, DataViewRowState.Deleted);
                if (((deletedRows != null) 
                            && (0 < deletedRows.Length))) {
                    result = (result + this._holidaysTableAdapter.Update(deletedRows));
                    // Deleted rows share allChangedRows with updated rows. After the commit,
                    // AcceptChanges on a deleted row removes it from its table for good.
                    allChangedRows.AddRange(deletedRows);
                }
            }
            if ((this._groupsTableAdapter != null)) {
                DataRow[] deletedRows = dataSet.Groups.Select(null, null, DataViewRowState.Deleted);
                if (((deletedRows != null) 
                            && (0 < deletedRows.Length))) {
                    result = (result + this._groupsTableAdapter.Update(deletedRows));
                    allChangedRows.AddRange(deletedRows);
                }
            }
            if ((this._inputProfilesTableAdapter != null)) {
                DataRow[] deletedRows = dataSet.InputProfiles.Select(null, null, DataViewRowState.Deleted);
                if (((deletedRows != null) 
                            && (0 < deletedRows.Length))) {
                    result = (result + this._inputProfilesTableAdapter.Update(deletedRows));
                    allChangedRows.AddRange(deletedRows);
                }
            }
            if ((this._inputTypesTableAdapter != null)) {
                DataRow[] deletedRows = dataSet.InputTypes.Select(null, null, DataViewRowState.Deleted);
                if (((deletedRows != null) 
                            && (0 < deletedRows.Length))) {
                    result = (result + this._inputTypesTableAdapter.Update(deletedRows));
                    allChangedRows.AddRange(deletedRows);
                }
            }
            if ((this._inputsTableAdapter != null)) {
                DataRow[] deletedRows = dataSet.Inputs.Select(null, null, DataViewRowState.Deleted);
                if (((deletedRows != null) 
                            && (0 < deletedRows.Length))) {
                    result = (result + this._inputsTableAdapter.Update(deletedRows));
                    allChangedRows.AddRange(deletedRows);
                }
            }
            if ((this._actionsTableAdapter != null)) {
                DataRow[] deletedRows = dataSet.Actions.Select(null, null, DataViewRowState.Deleted);
                if (((deletedRows != null) 
                            && (0 < deletedRows.Length))) {
                    result = (result + this._actionsTableAdapter.Update(deletedRows));
                    allChangedRows.AddRange(deletedRows);
                }
            }
            if ((this._actionListsTableAdapter != null)) {
                DataRow[] deletedRows = dataSet.ActionLists.Select(null, null, DataViewRowState.Deleted);
                if (((deletedRows != null) 
                            && (0 < deletedRows.Length))) {
                    result = (result + this._actionListsTableAdapter.Update(deletedRows));
                    allChangedRows.AddRange(deletedRows);
                }
            }
            if ((this._categoriesTableAdapter != null)) {
                DataRow[] deletedRows = dataSet.Categories.Select(null, null, DataViewRowState.Deleted);
                if (((deletedRows != null) 
                            && (0 < deletedRows.Length))) {
                    result = (result + this._categoriesTableAdapter.Update(deletedRows));
                    allChangedRows.AddRange(deletedRows);
                }
            }
            if ((this._deviceTypesTableAdapter != null)) {
                DataRow[] deletedRows = dataSet.DeviceTypes.Select(null, null, DataViewRowState.Deleted);
                if (((deletedRows != null) 
                            && (0 < deletedRows.Length))) {
                    result = (result + this._deviceTypesTableAdapter.Update(deletedRows));
                    allChangedRows.AddRange(deletedRows);
                }
            }
            if ((this._devicesTableAdapter != null)) {
                DataRow[] deletedRows = dataSet.Devices.Select(null, null, DataViewRowState.Deleted);
                if (((deletedRows != null) 
                            && (0 < deletedRows.Length))) {
                    result = (result + this._devicesTableAdapter.Update(deletedRows));
                    allChangedRows.AddRange(deletedRows);
                }
            }
            if ((this._locationsTableAdapter != null)) {
                DataRow[] deletedRows = dataSet.Locations.Select(null, null, DataViewRowState.Deleted);
                if (((deletedRows != null) 
                            && (0 < deletedRows.Length))) {
                    result = (result + this._locationsTableAdapter.Update(deletedRows));
                    allChangedRows.AddRange(deletedRows);
                }
            }
            if ((this._scenesTableAdapter != null)) {
                DataRow[] deletedRows = dataSet.Scenes.Select(null, null, DataViewRowState.Deleted);
                if (((deletedRows != null) 
                            && (0 < deletedRows.Length))) {
                    result = (result + this._scenesTableAdapter.Update(deletedRows));
                    allChangedRows.AddRange(deletedRows);
                }
            }
            if ((this._projectTableAdapter != null)) {
                DataRow[] deletedRows = dataSet.Project.Select(null, null, DataViewRowState.Deleted);
                if (((deletedRows != null) 
                            && (0 < deletedRows.Length))) {
                    result = (result + this._projectTableAdapter.Update(deletedRows));
                    allChangedRows.AddRange(deletedRows);
                }
            }
            if ((this._sequencesTableAdapter != null)) {
                DataRow[] deletedRows = dataSet.Sequences.Select(null, null, DataViewRowState.Deleted);
                if (((deletedRows != null) 
                            && (0 < deletedRows.Length))) {
                    result = (result + this._sequencesTableAdapter.Update(deletedRows));
                    allChangedRows.AddRange(deletedRows);
                }
            }
            if ((this._timeServersTableAdapter != null)) {
                DataRow[] deletedRows = dataSet.TimeServers.Select(null, null, DataViewRowState.Deleted);
                if (((deletedRows != null) 
                            && (0 < deletedRows.Length))) {
                    result = (result + this._timeServersTableAdapter.Update(deletedRows));
                    allChangedRows.AddRange(deletedRows);
                }
            }
            if ((this._timersTableAdapter != null)) {
                DataRow[] deletedRows = dataSet.Timers.Select(null, null, DataViewRowState.Deleted);
                if (((deletedRows != null) 
                            && (0 < deletedRows.Length))) {
                    result = (result + this._timersTableAdapter.Update(deletedRows));
                    allChangedRows.AddRange(deletedRows);
                }
            }
            if ((this._outputsTableAdapter != null)) {
                DataRow[] deletedRows = dataSet.Outputs.Select(null, null, DataViewRowState.Deleted);
                if (((deletedRows != null) 
                            && (0 < deletedRows.Length))) {
                    result = (result + this._outputsTableAdapter.Update(deletedRows));
                    allChangedRows.AddRange(deletedRows);
                }
            }
            if ((this._nVsTableAdapter != null)) {
                DataRow[] deletedRows = dataSet.NVs.Select(null, null, DataViewRowState.Deleted);
                if (((deletedRows != null) 
                            && (0 < deletedRows.Length))) {
                    result = (result + this._nVsTableAdapter.Update(deletedRows));
                    allChangedRows.AddRange(deletedRows);
                }
            }
            if ((this._overridesTableAdapter != null)) {
                DataRow[] deletedRows = dataSet.Overrides.Select(null, null, DataViewRowState.Deleted);
                if (((deletedRows != null) 
                            && (0 < deletedRows.Length))) {
                    result = (result + this._overridesTableAdapter.Update(deletedRows));
                    allChangedRows.AddRange(deletedRows);
                }
            }
            if ((this._profilesTableAdapter != null)) {
                DataRow[] deletedRows = dataSet.Profiles.Select(null, null, DataViewRowState.Deleted);
                if (((deletedRows != null) 
                            && (0 < deletedRows.Length))) {
                    result = (result + this._profilesTableAdapter.Update(deletedRows));
                    allChangedRows.AddRange(deletedRows);
                }
            }
            if ((this._pointsTableAdapter != null)) {
                DataRow[] deletedRows = dataSet.Points.Select(null, null, DataViewRowState.Deleted);
                if (((deletedRows != null) 
                            && (0 < deletedRows.Length))) {
                    // Points, first in the insert pass, is deleted last.
                    result = (result + this._pointsTableAdapter.Update(deletedRows));
                    allChangedRows.AddRange(deletedRows);
                }
            }
            return result;
        }
        
        /// <summary>
        ///Remove inserted rows that become updated rows after calling TableAdapter.Update(inserted rows) first
        ///</summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private DataRow[] GetRealUpdatedRows(DataRow[] updatedRows, List<DataRow> allAddedRows) {
            // A null or empty array is handed back as it is. The callers test for null and zero
            // length themselves, so such an array never reaches an adapter.
            if (((updatedRows == null) 
                        || (updatedRows.Length < 1))) {
                return updatedRows;
            }
            // With no inserts recorded there is nothing to filter out, and the original array is
            // returned instead of a copy.
            if (((allAddedRows == null) 
                        || (allAddedRows.Count < 1))) {
                return updatedRows;
            }
            // The filtered result is a new array whose length can be anywhere from zero up to the
            // input length.
            List<DataRow> realUpdatedRows = new List<DataRow>();
            for (int i = 0; (i < updatedRows.Length); i = (i + 1)) {
                DataRow row = updatedRows[i];
                // List.Contains compares with Equals, and DataRow uses reference equality, so this
                // matches the same row object. Example: updated rows A, B, C with B in
                // allAddedRows gives A, C. The scan costs one search of the list per updated row.
                if ((allAddedRows.Contains(row) == false)) {
                    realUpdatedRows.Add(row);
                }
            }
            return realUpdatedRows.ToArray();
        }
        
        /// <summary>
        ///Update Order Option
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public enum UpdateOrderOption {
            
            /// <summary>
            /// Default value. Inserts are written first, then updates, then deletes.
            /// </summary>
            InsertUpdateDelete = 0,
            
            /// <summary>
            /// Updates are written first, so GetRealUpdatedRows sees an empty allAddedRows and
            /// filters nothing; inserts follow and deletes still come last.
            /// </summary>
            UpdateInsertDelete = 1,
        }
        
        /// <summary>
        ///Used to sort self-referenced table's rows
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        private class SelfReferenceComparer : object, IComparer<DataRow> {
            
            /// <summary>
            /// Relation walked from a row toward its ancestors with GetParentRow.
            /// </summary>
            private DataRelation _relation;

            /// <summary>
            /// Sign returned when the first row descends from the second. A value of -1 puts
            /// descendants first and 1 puts them after their ancestors.
            /// </summary>
            private int _childFirst;
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal SelfReferenceComparer(DataRelation relation, bool childFirst) {
                this._relation = relation;
                // Example: childFirst true stores -1, so comparing a child with its parent yields
                // -1 and Array.Sort places the child first.
                if ((childFirst == true)) {
                    this._childFirst = -1;
                }
                else {
                    this._childFirst = 1;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            private bool IsChildAndParent(DataRow child, DataRow parent) {
                // Starts at the child's parent in the Default version and climbs one level per
                // loop until the chain ends or the candidate parent turns up, at any depth.
                DataRow parentOfChild = child.GetParentRow(this._relation, DataRowVersion.Default);
                while ((parentOfChild != null)) {
                    // Stops the climb if the chain leads back to the child itself. parentOfChild
                    // is then non-null, so the Original-version search below is skipped and false
                    // is returned.
                    if ((object.ReferenceEquals(parentOfChild, child) == true)) {
                        break;
                    }
                    // A match anywhere up the chain counts, so grandparents and higher ancestors
                    // are treated as parents here.
                    if ((object.ReferenceEquals(parentOfChild, parent) == true)) {
                        return true;
                    }
                    parentOfChild = parentOfChild.GetParentRow(this._relation, DataRowVersion.Default);
                }
                // Only when the Default-version chain ran out without a match is the walk repeated
                // on Original versions. This catches rows whose link to a parent has changed since
                // the last accept.
                if ((parentOfChild == null)) {
                    parentOfChild = child.GetParentRow(this._relation, DataRowVersion.Original);
                    while ((parentOfChild != null)) {
                        if ((object.ReferenceEquals(parentOfChild, child) == true)) {
                            break;
                        }
                        if ((object.ReferenceEquals(parentOfChild, parent) == true)) {
                            return true;
                        }
                        // Climbs through Original versions only, so a chain that mixes edited and
                        // unedited links is followed as it was before the edits.
                        parentOfChild = parentOfChild.GetParentRow(this._relation, DataRowVersion.Original);
                    }
                }
                // No ancestor match in either version.
                return false;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int Compare(DataRow row1, DataRow row2) {
                // The same row, and also two nulls, compare equal.
                if ((object.ReferenceEquals(row1, row2) == true)) {
                    return 0;
                }
                // A null row sorts before any non-null row, and a non-null row after a null one.
                if ((row1 == null)) {
                    return -1;
                }
                if ((row2 == null)) {
                    return 1;
                }
                // If row1 sits below row2 in the chain, the stored sign is returned; the reverse
                // case returns its negation.
                if ((this.IsChildAndParent(row1, row2) == true)) {
                    return this._childFirst;
                }
                if ((this.IsChildAndParent(row2, row1) == true)) {
                    return (-1 * this._childFirst);
                }
                // Rows not linked in either direction compare equal, so their relative order after
                // Array.Sort is not fixed.
                return 0;
            }
        }

        /// <summary>
        ///Update all changes to the dataset.
        ///</summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public virtual int UpdateAll(dali_blankDataSet dataSet) {
            // A null dataset throws before any adapter or connection is touched.
            if ((dataSet == null)) {
                throw new System.ArgumentNullException("dataSet");
            }
            // When no table has pending changes, returns 0 without checking connections, opening
            // anything or starting a transaction.
            if ((dataSet.HasChanges() == false)) {
                return 0;
            }
            // Each assigned adapter's connection must pass MatchTableAdapterConnection, and the
            // first failure throws ArgumentException while nothing has been opened or changed yet.
            // Example: with only ActionLists and Devices assigned and connection strings that
            // differ only in letter case, the Devices check fails.
            if (((this._actionListsTableAdapter != null) 
                        && (this.MatchTableAdapterConnection(this._actionListsTableAdapter.Connection) == false))) {
                throw new System.ArgumentException("All TableAdapters managed by a TableAdapterManager must use the same connection stri" +
                        "ng.");
            }
            if (((this._actionsTableAdapter != null) 
                        && (this.MatchTableAdapterConnection(this._actionsTableAdapter.Connection) == false))) {
                throw new System.ArgumentException("All TableAdapters managed by a TableAdapterManager must use the same connection stri" +
                        "ng.");
            }
            if (((this._categoriesTableAdapter != null) 
                        && (this.MatchTableAdapterConnection(this._categoriesTableAdapter.Connection) == false))) {
                throw new System.ArgumentException("All TableAdapters managed by a TableAdapterManager must use the same connection stri" +
                        "ng.");
            }
            if (((this._devicesTableAdapter != null) 
                        && (this.MatchTableAdapterConnection(this._devicesTableAdapter.Connection) == false))) {
                throw new System.ArgumentException("All TableAdapters managed by a TableAdapterManager must use the same connection stri" +
                        "ng.");
            }
            if (((this._deviceTypesTableAdapter != null) 
                        && (this.MatchTableAdapterConnection(this._deviceTypesTableAdapter.Connection) == false))) {
                throw new System.ArgumentException("All TableAdapters managed by a TableAdapterManager must use the same connection stri" +
                        "ng.");
            }
            if (((this._groupsTableAdapter != null) 
                        && (this.MatchTableAdapterConnection(this._groupsTableAdapter.Connection) == false))) {
                throw new System.ArgumentException("All TableAdapters managed by a TableAdapterManager must use the same connection stri" +
                        "ng.");
            }
            if (((this._holidaysTableAdapter != null) 
                        && (this.MatchTableAdapterConnection(this._holidaysTableAdapter.Connection) == false))) {
                throw new System.ArgumentException("All TableAdapters managed by a TableAdapterManager must use the same connection stri" +
                        "ng.");
            }
            if (((this._inputProfilesTableAdapter != null) 
                        && (this.MatchTableAdapterConnection(this._inputProfilesTableAdapter.Connection) == false))) {
                throw new System.ArgumentException("All TableAdapters managed by a TableAdapterManager must use the same connection stri" +
                        "ng.");
            }
            if (((this._inputsTableAdapter != null) 
                        && (this.MatchTableAdapterConnection(this._inputsTableAdapter.Connection) == false))) {
                throw new System.ArgumentException("All TableAdapters managed by a TableAdapterManager must use the same connection stri" +
                        "ng.");
            }
            if (((this._inputTypesTableAdapter != null) 
                        && (this.MatchTableAdapterConnection(this._inputTypesTableAdapter.Connection) == false))) {
                throw new System.ArgumentException("All TableAdapters managed by a TableAdapterManager must use the same connection stri" +
                        "ng.");
            }
            if (((this._locationsTableAdapter != null) 
                        && (this.MatchTableAdapterConnection(this._locationsTableAdapter.Connection) == false))) {
                throw new System.ArgumentException("All TableAdapters managed by a TableAdapterManager must use the same connection stri" +
                        "ng.");
            }
            if (((this._nVsTableAdapter != null) 
                        && (this.MatchTableAdapterConnection(this._nVsTableAdapter.Connection) == false))) {
                throw new System.ArgumentException("All TableAdapters managed by a TableAdapterManager must use the same connection stri" +
                        "ng.");
            }
            if (((this._outputsTableAdapter != null) 
                        && (this.MatchTableAdapterConnection(this._outputsTableAdapter.Connection) == false))) {
                throw new System.ArgumentException("All TableAdapters managed by a TableAdapterManager must use the same connection stri" +
                        "ng.");
            }
            if (((this._overridesTableAdapter != null) 
                        && (this.MatchTableAdapterConnection(this._overridesTableAdapter.Connection) == false))) {
                throw new System.ArgumentException("All TableAdapters managed by a TableAdapterManager must use the same connection stri" +
                        "ng.");
            }
            if (((this._pointsTableAdapter != null) 
                        && (this.MatchTableAdapterConnection(this._pointsTableAdapter.Connection) == false))) {
                throw new System.ArgumentException("All TableAdapters managed by a TableAdapterManager must use the same connection stri" +
                        "ng.");
            }
            if (((this._profilesTableAdapter != null) 
                        && (this.MatchTableAdapterConnection(this._profilesTableAdapter.Connection) == false))) {
                throw new System.ArgumentException("All TableAdapters managed by a TableAdapterManager must use the same connection stri" +
                        "ng.");
            }
            if (((this._projectTableAdapter != null) 
                        && (this.MatchTableAdapterConnection(this._projectTableAdapter.Connection) == false))) {
                throw new System.ArgumentException("All TableAdapters managed by a TableAdapterManager must use the same connection stri" +
                        "ng.");
            }
            if (((this._scenesTableAdapter != null) 
                        && (this.MatchTableAdapterConnection(this._scenesTableAdapter.Connection) == false))) {
                throw new System.ArgumentException("All TableAdapters managed by a TableAdapterManager must use the same connection stri" +
                        "ng.");
            }
            if (((this._sequencesTableAdapter != null) 
                        && (this.MatchTableAdapterConnection(this._sequencesTableAdapter.Connection) == false))) {
                throw new System.ArgumentException("All TableAdapters managed by a TableAdapterManager must use the same connection stri" +
                        "ng.");
            }
            if (((this._timersTableAdapter != null) 
                        && (this.MatchTableAdapterConnection(this._timersTableAdapter.Connection) == false))) {
                throw new System.ArgumentException("All TableAdapters managed by a TableAdapterManager must use the same connection stri" +
                        "ng.");
            }
            if (((this._timeServersTableAdapter != null) 
                        && (this.MatchTableAdapterConnection(this._timeServersTableAdapter.Connection) == false))) {
                throw new System.ArgumentException("All TableAdapters managed by a TableAdapterManager must use the same connection stri" +
                        "ng.");
            }
            // Resolved once and used for the whole call; the Connection getter decides which
            // connection wins.
            IDbConnection workConnection = this.Connection;
            // Thrown before anything is opened when neither the field nor any adapter supplies a
            // connection.
            if ((workConnection == null)) {
                throw new System.ApplicationException("TableAdapterManager contains no connection information. Set each TableAdapterManag" +
                        "er TableAdapter property to a valid TableAdapter instance.");
            }
            // Records whether this call opened the connection, so that the finally block closes
            // only what it opened and leaves a connection the caller opened as it found it.
            bool workConnOpened = false;
            // A Broken connection is closed first so that the Closed test below reopens it.
            if (((workConnection.State & System.Data.ConnectionState.Broken) 
                        == System.Data.ConnectionState.Broken)) {
                workConnection.Close();
            }
            // Opened only from Closed; a connection that is already Open is used as it is.
            if ((workConnection.State == System.Data.ConnectionState.Closed)) {
                workConnection.Open();
                workConnOpened = true;
            }
            // One transaction covers all three passes for every table, so a failure in any table
            // rolls back the writes already made for the others.
            IDbTransaction workTransaction = workConnection.BeginTransaction();
            // A null transaction stops the call with an ApplicationException before any adapter is
            // changed.
            if ((workTransaction == null)) {
                throw new System.ApplicationException("The transaction cannot begin. The current data connection does not support transact" +
                        "ions or the current state is not allowing the transaction to begin.");
            }
            // Rows sent by the update and delete passes, accepted after the commit.
            List<DataRow> allChangedRows = new List<DataRow>();
            // Rows sent by the insert pass. They are accepted after the commit, reset to Added
            // after a failure, and used to filter the update pass.
            List<DataRow> allAddedRows = new List<DataRow>();
            // Adapters whose AcceptChangesDuringUpdate this call switched off, so that the finally
            // block turns the flag back on for exactly those.
            List<DataAdapter> adaptersWithAcceptChangesDuringUpdate = new List<DataAdapter>();
            // Each adapter's own connection before this call, keyed by the adapter object and put
            // back in the finally block.
            Dictionary<object, IDbConnection> revertConnections = new Dictionary<object, IDbConnection>();
            // Sum of the counts returned by the three passes.
            int result = 0;
            DataSet backupDataSet = null;
            // The copy is taken before any write, so restoring it after a failure brings back
            // every row and row state the caller had.
            if (this.BackupDataSetBeforeUpdate) {
                backupDataSet = new DataSet();
                backupDataSet.Merge(dataSet);
            }
            try {
                // ---- Prepare for update -----------

                if ((this._actionListsTableAdapter != null)) {
                    // Saves the adapter's own connection before replacing it. Each assigned
                    // adapter then gets the shared connection and transaction, so all of their
                    // commands run in one transaction.
                    revertConnections.Add(this._actionListsTableAdapter, this._actionListsTableAdapter.Connection);
                    // The casts need workConnection and workTransaction to be OLE DB objects. A
                    // connection of another IDbConnection type assigned through Connection makes
                    // the cast throw InvalidCastException, which the catch block handles like any
                    // other failure.
                    this._actionListsTableAdapter.Connection = ((OleDbConnection)(workConnection));
                    this._actionListsTableAdapter.Transaction = ((OleDbTransaction)(workTransaction));
                    // With AcceptChangesDuringUpdate off, the adapter leaves each row's state as
                    // it was after writing it. Nothing is marked accepted until the transaction
                    // has committed, so after a rollback the rows still show as pending.
                    if (this._actionListsTableAdapter.Adapter.AcceptChangesDuringUpdate) {
                        this._actionListsTableAdapter.Adapter.AcceptChangesDuringUpdate = false;
                        // Only adapters that had the flag on are listed, so an adapter the caller
                        // had already set to false stays false afterward.
                        adaptersWithAcceptChangesDuringUpdate.Add(this._actionListsTableAdapter.Adapter);
                    }
                }
                if ((this._actionsTableAdapter != null)) {
                    revertConnections.Add(this._actionsTableAdapter, this._actionsTableAdapter.Connection);
                    this._actionsTableAdapter.Connection = ((OleDbConnection)(workConnection));
                    this._actionsTableAdapter.Transaction = ((OleDbTransaction)(workTransaction));
                    if (this._actionsTableAdapter.Adapter.AcceptChangesDuringUpdate) {
                        this._actionsTableAdapter.Adapter.AcceptChangesDuringUpdate = false;
                        adaptersWithAcceptChangesDuringUpdate.Add(this._actionsTableAdapter.Adapter);
                    }
                }
                if ((this._categoriesTableAdapter != null)) {
                    revertConnections.Add(this._categoriesTableAdapter, this._categoriesTableAdapter.Connection);
                    this._categoriesTableAdapter.Connection = ((OleDbConnection)(workConnection));
                    this._categoriesTableAdapter.Transaction = ((OleDbTransaction)(workTransaction));
                    if (this._categoriesTableAdapter.Adapter.AcceptChangesDuringUpdate) {
                        this._categoriesTableAdapter.Adapter.AcceptChangesDuringUpdate = false;
                        adaptersWithAcceptChangesDuringUpdate.Add(this._categoriesTableAdapter.Adapter);
                    }
                }
                if ((this._devicesTableAdapter != null)) {
                    revertConnections.Add(this._devicesTableAdapter, this._devicesTableAdapter.Connection);
                    this._devicesTableAdapter.Connection = ((OleDbConnection)(workConnection));
                    this._devicesTableAdapter.Transaction = ((OleDbTransaction)(workTransaction));
                    if (this._devicesTableAdapter.Adapter.AcceptChangesDuringUpdate) {
                        this._devicesTableAdapter.Adapter.AcceptChangesDuringUpdate = false;
                        adaptersWithAcceptChangesDuringUpdate.Add(this._devicesTableAdapter.Adapter);
                    }
                }
                if ((this._deviceTypesTableAdapter != null)) {
                    revertConnections.Add(this._deviceTypesTableAdapter, this._deviceTypesTableAdapter.Connection);
                    this._deviceTypesTableAdapter.Connection = ((OleDbConnection)(workConnection));
                    this._deviceTypesTableAdapter.Transaction = ((OleDbTransaction)(workTransaction));
                    if (this._deviceTypesTableAdapter.Adapter.AcceptChangesDuringUpdate) {
                        this._deviceTypesTableAdapter.Adapter.AcceptChangesDuringUpdate = false;
                        adaptersWithAcceptChangesDuringUpdate.Add(this._deviceTypesTableAdapter.Adapter);
                    }
                }
                if ((this._groupsTableAdapter != null)) {
                    revertConnections.Add(this._groupsTableAdapter, this._groupsTableAdapter.Connection);
                    this._groupsTableAdapter.Connection = ((OleDbConnection)(workConnection));
                    this._groupsTableAdapter.Transaction = ((OleDbTransaction)(workTransaction));
                    if (this._groupsTableAdapter.Adapter.AcceptChangesDuringUpdate) {
                        this._groupsTableAdapter.Adapter.AcceptChangesDuringUpdate = false;
                        adaptersWithAcceptChangesDuringUpdate.Add(this._groupsTableAdapter.Adapter);
                    }
                }
                if ((this._holidaysTableAdapter != null)) {
                    revertConnections.Add(this._holidaysTableAdapter, this._holidaysTableAdapter.Connection);
                    this._holidaysTableAdapter.Connection = ((OleDbConnection)(workConnection));
                    this._holidaysTableAdapter.Transaction = ((OleDbTransaction)(workTransaction));
                    if (this._holidaysTableAdapter.Adapter.AcceptChangesDuringUpdate) {
                        this._holidaysTableAdapter.Adapter.AcceptChangesDuringUpdate = false;
                        adaptersWithAcceptChangesDuringUpdate.Add(this._holidaysTableAdapter.Adapter);
                    }
                }
                if ((this._inputProfilesTableAdapter != null)) {
                    revertConnections.Add(this._inputProfilesTableAdapter, this._inputProfilesTableAdapter.Connection);
                    this._inputProfilesTableAdapter.Connection = ((OleDbConnection)(workConnection));
                    this._inputProfilesTableAdapter.Transaction = ((OleDbTransaction)(workTransaction));
                    if (this._inputProfilesTableAdapter.Adapter.AcceptChangesDuringUpdate) {
                        this._inputProfilesTableAdapter.Adapter.AcceptChangesDuringUpdate = false;
                        adaptersWithAcceptChangesDuringUpdate.Add(this._inputProfilesTableAdapter.Adapter);
                    }
                }
                if ((this._inputsTableAdapter != null)) {
                    revertConnections.Add(this._inputsTableAdapter, this._inputsTableAdapter.Connection);
                    this._inputsTableAdapter.Connection = ((OleDbConnection)(workConnection));
                    this._inputsTableAdapter.Transaction = ((OleDbTransaction)(workTransaction));
                    if (this._inputsTableAdapter.Adapter.AcceptChangesDuringUpdate) {
                        this._inputsTableAdapter.Adapter.AcceptChangesDuringUpdate = false;
                        adaptersWithAcceptChangesDuringUpdate.Add(this._inputsTableAdapter.Adapter);
                    }
                }
                if ((this._inputTypesTableAdapter != null)) {
                    revertConnections.Add(this._inputTypesTableAdapter, this._inputTypesTableAdapter.Connection);
                    this._inputTypesTableAdapter.Connection = ((OleDbConnection)(workConnection));
                    this._inputTypesTableAdapter.Transaction = ((OleDbTransaction)(workTransaction));
                    if (this._inputTypesTableAdapter.Adapter.AcceptChangesDuringUpdate) {
                        this._inputTypesTableAdapter.Adapter.AcceptChangesDuringUpdate = false;
                        adaptersWithAcceptChangesDuringUpdate.Add(this._inputTypesTableAdapter.Adapter);
                    }
                }
                if ((this._locationsTableAdapter != null)) {
                    revertConnections.Add(this._locationsTableAdapter, this._locationsTableAdapter.Connection);
                    this._locationsTableAdapter.Connection = ((OleDbConnection)(workConnection));
                    this._locationsTableAdapter.Transaction = ((OleDbTransaction)(workTransaction));
                    if (this._locationsTableAdapter.Adapter.AcceptChangesDuringUpdate) {
                        this._locationsTableAdapter.Adapter.AcceptChangesDuringUpdate = false;
                        adaptersWithAcceptChangesDuringUpdate.Add(this._locationsTableAdapter.Adapter);
                    }
                }
                if ((this._nVsTableAdapter != null)) {
                    revertConnections.Add(this._nVsTableAdapter, this._nVsTableAdapter.Connection);
                    this._nVsTableAdapter.Connection = ((OleDbConnection)(workConnection));
                    this._nVsTableAdapter.Transaction = ((OleDbTransaction)(workTransaction));
                    if (this._nVsTableAdapter.Adapter.AcceptChangesDuringUpdate) {
                        this._nVsTableAdapter.Adapter.AcceptChangesDuringUpdate = false;
                        adaptersWithAcceptChangesDuringUpdate.Add(this._nVsTableAdapter.Adapter);
                    }
                }
                if ((this._outputsTableAdapter != null)) {
                    revertConnections.Add(this._outputsTableAdapter, this._outputsTableAdapter.Connection);
                    this._outputsTableAdapter.Connection = ((OleDbConnection)(workConnection));
                    this._outputsTableAdapter.Transaction = ((OleDbTransaction)(workTransaction));
                    if (this._outputsTableAdapter.Adapter.AcceptChangesDuringUpdate) {
                        this._outputsTableAdapter.Adapter.AcceptChangesDuringUpdate = false;
                        adaptersWithAcceptChangesDuringUpdate.Add(this._outputsTableAdapter.Adapter);
                    }
                }
                if ((this._overridesTableAdapter != null)) {
                    revertConnections.Add(this._overridesTableAdapter, this._overridesTableAdapter.Connection);
                    this._overridesTableAdapter.Connection = ((OleDbConnection)(workConnection));
                    this._overridesTableAdapter.Transaction = ((OleDbTransaction)(workTransaction));
                    if (this._overridesTableAdapter.Adapter.AcceptChangesDuringUpdate) {
                        this._overridesTableAdapter.Adapter.AcceptChangesDuringUpdate = false;
                        adaptersWithAcceptChangesDuringUpdate.Add(this._overridesTableAdapter.Adapter);
                    }
                }
                if ((this._pointsTableAdapter != null)) {
                    revertConnections.Add(this._pointsTableAdapter, this._pointsTableAdapter.Connection);
                    this._pointsTableAdapter.Connection = ((OleDbConnection)(workConnection));
                    this._pointsTableAdapter.Transaction = ((OleDbTransaction)(workTransaction));
                    if (this._pointsTableAdapter.Adapter.AcceptChangesDuringUpdate) {
                        this._pointsTableAdapter.Adapter.AcceptChangesDuringUpdate = false;
                        adaptersWithAcceptChangesDuringUpdate.Add(this._pointsTableAdapter.Adapter);
                    }
                }
                if ((this._profilesTableAdapter != null)) {
                    revertConnections.Add(this._profilesTableAdapter, this._profilesTableAdapter.Connection);
                    this._profilesTableAdapter.Connection = ((OleDbConnection)(workConnection));
                    this._profilesTableAdapter.Transaction = ((OleDbTransaction)(workTransaction));
                    if (this._profilesTableAdapter.Adapter.AcceptChangesDuringUpdate) {
                        this._profilesTableAdapter.Adapter.AcceptChangesDuringUpdate = false;
                        adaptersWithAcceptChangesDuringUpdate.Add(this._profilesTableAdapter.Adapter);
                    }
                }
                if ((this._projectTableAdapter != null)) {
                    revertConnections.Add(this._projectTableAdapter, this._projectTableAdapter.Connection);
                    this._projectTableAdapter.Connection = ((OleDbConnection)(workConnection));
                    this._projectTableAdapter.Transaction = ((OleDbTransaction)(workTransaction));
                    if (this._projectTableAdapter.Adapter.AcceptChangesDuringUpdate) {
                        this._projectTableAdapter.Adapter.AcceptChangesDuringUpdate = false;
                        adaptersWithAcceptChangesDuringUpdate.Add(this._projectTableAdapter.Adapter);
                    }
                }
                if ((this._scenesTableAdapter != null)) {
                    revertConnections.Add(this._scenesTableAdapter, this._scenesTableAdapter.Connection);
                    this._scenesTableAdapter.Connection = ((OleDbConnection)(workConnection));
                    this._scenesTableAdapter.Transaction = ((OleDbTransaction)(workTransaction));
                    if (this._scenesTableAdapter.Adapter.AcceptChangesDuringUpdate) {
                        this._scenesTableAdapter.Adapter.AcceptChangesDuringUpdate = false;
                        adaptersWithAcceptChangesDuringUpdate.Add(this._scenesTableAdapter.Adapter);
                    }
                }
                if ((this._sequencesTableAdapter != null)) {
                    revertConnections.Add(this._sequencesTableAdapter, this._sequencesTableAdapter.Connection);
                    this._sequencesTableAdapter.Connection = ((OleDbConnection)(workConnection));
                    this._sequencesTableAdapter.Transaction = ((OleDbTransaction)(workTransaction));
                    if (this._sequencesTableAdapter.Adapter.AcceptChangesDuringUpdate) {
                        this._sequencesTableAdapter.Adapter.AcceptChangesDuringUpdate = false;
                        adaptersWithAcceptChangesDuringUpdate.Add(this._sequencesTableAdapter.Adapter);
                    }
                }
                if ((this._timersTableAdapter != null)) {
                    revertConnections.Add(this._timersTableAdapter, this._timersTableAdapter.Connection);
                    this._timersTableAdapter.Connection = ((OleDbConnection)(workConnection));
                    this._timersTableAdapter.Transaction = ((OleDbTransaction)(workTransaction));
                    if (this._timersTableAdapter.Adapter.AcceptChangesDuringUpdate) {
                        this._timersTableAdapter.Adapter.AcceptChangesDuringUpdate = false;
                        adaptersWithAcceptChangesDuringUpdate.Add(this._timersTableAdapter.Adapter);
                    }
                }
                if ((this._timeServersTableAdapter != null)) {
                    revertConnections.Add(this._timeServersTableAdapter, this._timeServersTableAdapter.Connection);
                    // Last adapter prepared. From here on every assigned adapter shares
                    // workConnection and workTransaction.
                    this._timeServersTableAdapter.Connection = ((OleDbConnection)(workConnection));
                    this._timeServersTableAdapter.Transaction = ((OleDbTransaction)(workTransaction));
                    if (this._timeServersTableAdapter.Adapter.AcceptChangesDuringUpdate) {
                        this._timeServersTableAdapter.Adapter.AcceptChangesDuringUpdate = false;
                        adaptersWithAcceptChangesDuringUpdate.Add(this._timeServersTableAdapter.Adapter);
                    }
                }
                
                // ---- Perform updates -----------
                
                if ((this.UpdateOrder == UpdateOrderOption.UpdateInsertDelete)) {
                    // Update pass first. allAddedRows is still empty at this point, so no updated
                    // row is filtered out.
                    result = (result + this.UpdateUpdatedRows(dataSet, allChangedRows, allAddedRows));
                    result = (result + this.UpdateInsertedRows(dataSet, allAddedRows));
                }
                else {
                    // Default order. The insert pass fills allAddedRows first so that the update
                    // pass can skip rows it already sent.
                    result = (result + this.UpdateInsertedRows(dataSet, allAddedRows));
                    result = (result + this.UpdateUpdatedRows(dataSet, allChangedRows, allAddedRows));
                }
                // The delete pass runs last under both options.
                result = (result + this.UpdateDeletedRows(dataSet, allChangedRows));
                
                // ---- Commit updates -----------

                workTransaction.Commit();
                // After the commit, newly inserted rows become Unchanged. The list is copied to an
                // array and each row is accepted in turn.
                if ((0 < allAddedRows.Count)) {
                    DataRow[] rows = new System.Data.DataRow[allAddedRows.Count];
                    allAddedRows.CopyTo(rows);
                    for (int i = 0; (i < rows.Length); i = (i + 1)) {
                        DataRow row = rows[i];
                        row.AcceptChanges();
                    }
                }
                // Modified rows become Unchanged and deleted rows are removed from their tables.
                if ((0 < allChangedRows.Count)) {
                    DataRow[] rows = new System.Data.DataRow[allChangedRows.Count];
                    allChangedRows.CopyTo(rows);
                    for (int i = 0; (i < rows.Length); i = (i + 1)) {
                        DataRow row = rows[i];
                        row.AcceptChanges();
                    }
                }
            }
            catch (System.Exception ex) {
                // Undoes every write this call made, in all tables.
                workTransaction.Rollback();
                // ---- Restore the dataset -----------
                if (this.BackupDataSetBeforeUpdate) {
                    // A backup was made at the start whenever this flag was true, so the assert
                    // states that it exists.
                    global::System.Diagnostics.Debug.Assert((backupDataSet != null));
                    // Clear empties every table, and Merge then brings the backup's rows and row
                    // states back in.
                    dataSet.Clear();
                    dataSet.Merge(backupDataSet);
                }
                else {
                    // Without a backup, only rows from the insert pass are touched. They are still
                    // Added because the adapters were not accepting changes. AcceptChanges makes
                    // them Unchanged so that SetAdded, which accepts only Unchanged rows, can mark
                    // them Added again for the next save. Modified and deleted rows were never
                    // accepted and keep their states.
                    if ((0 < allAddedRows.Count)) {
                        DataRow[] rows = new System.Data.DataRow[allAddedRows.Count];
                        allAddedRows.CopyTo(rows);
                        for (int i = 0; (i < rows.Length); i = (i + 1)) {
                            DataRow row = rows[i];
                            row.AcceptChanges();
                            row.SetAdded();
                        }
                    }
                }
                // The exception is passed on after the dataset has been put back.
                throw ex;
            }
            finally {
                // Runs on success and on failure alike; a connection the caller had open is left
                // open.
                if (workConnOpened) {
                    workConnection.Close();
                }
                if ((this._actionListsTableAdapter != null)) {
                    // Puts back the connection the adapter had before the call and clears the
                    // shared transaction, so that later standalone calls on the adapter do not use
                    // it.
                    this._actionListsTableAdapter.Connection = ((OleDbConnection)(revertConnections[this._actionListsTableAdapter]));
                    this._actionListsTableAdapter.Transaction = null;
                }
                if ((this._actionsTableAdapter != null)) {
                    this._actionsTableAdapter.Connection = ((OleDbConnection)(revertConnections[this._actionsTableAdapter]));
                    this._actionsTableAdapter.Transaction = null;
                }
                if ((this._categoriesTableAdapter != null)) {
                    this._categoriesTableAdapter.Connection = ((OleDbConnection)(revertConnections[this._categoriesTableAdapter]));
                    this._categoriesTableAdapter.Transaction = null;
                }
                if ((this._devicesTableAdapter != null)) {
                    this._devicesTableAdapter.Connection = ((OleDbConnection)(revertConnections[this._devicesTableAdapter]));
                    this._devicesTableAdapter.Transaction = null;
                }
                if ((this._deviceTypesTableAdapter != null)) {
                    this._deviceTypesTableAdapter.Connection = ((OleDbConnection)(revertConnections[this._deviceTypesTableAdapter]));
                    this._deviceTypesTableAdapter.Transaction = null;
                }
                if ((this._groupsTableAdapter != null)) {
                    this._groupsTableAdapter.Connection = ((OleDbConnection)(revertConnections[this._groupsTableAdapter]));
                    this._groupsTableAdapter.Transaction = null;
                }
                if ((this._holidaysTableAdapter != null)) {
                    this._holidaysTableAdapter.Connection = ((OleDbConnection)(revertConnections[this._holidaysTableAdapter]));
                    this._holidaysTableAdapter.Transaction = null;
                }
                if ((this._inputProfilesTableAdapter != null)) {
                    this._inputProfilesTableAdapter.Connection = ((OleDbConnection)(revertConnections[this._inputProfilesTableAdapter]));
                    this._inputProfilesTableAdapter.Transaction = null;
                }
                if ((this._inputsTableAdapter != null)) {
                    this._inputsTableAdapter.Connection = ((OleDbConnection)(revertConnections[this._inputsTableAdapter]));
                    this._inputsTableAdapter.Transaction = null;
                }
                if ((this._inputTypesTableAdapter != null)) {
                    this._inputTypesTableAdapter.Connection = ((OleDbConnection)(revertConnections[this._inputTypesTableAdapter]));
                    this._inputTypesTableAdapter.Transaction = null;
                }
                if ((this._locationsTableAdapter != null)) {
                    this._locationsTableAdapter.Connection = ((OleDbConnection)(revertConnections[this._locationsTableAdapter]));
                    this._locationsTableAdapter.Transaction = null;
                }
                if ((this._nVsTableAdapter != null)) {
                    this._nVsTableAdapter.Connection = ((OleDbConnection)(revertConnections[this._nVsTableAdapter]));
                    this._nVsTableAdapter.Transaction = null;
                }
                if ((this._outputsTableAdapter != null)) {
                    this._outputsTableAdapter.Connection = ((OleDbConnection)(revertConnections[this._outputsTableAdapter]));
                    this._outputsTableAdapter.Transaction = null;
                }
                if ((this._overridesTableAdapter != null)) {
                    this._overridesTableAdapter.Connection = ((OleDbConnection)(revertConnections[this._overridesTableAdapter]));
                    this._overridesTableAdapter.Transaction = null;
                }
                if ((this._pointsTableAdapter != null)) {
                    this._pointsTableAdapter.Connection = ((OleDbConnection)(revertConnections[this._pointsTableAdapter]));
                    this._pointsTableAdapter.Transaction = null;
                }
                if ((this._profilesTableAdapter != null)) {
                    this._profilesTableAdapter.Connection = ((OleDbConnection)(revertConnections[this._profilesTableAdapter]));
                    this._profilesTableAdapter.Transaction = null;
                }
                if ((this._projectTableAdapter != null)) {
                    this._projectTableAdapter.Connection = ((OleDbConnection)(revertConnections[this._projectTableAdapter]));
                    this._projectTableAdapter.Transaction = null;
                }
                if ((this._scenesTableAdapter != null)) {
                    this._scenesTableAdapter.Connection = ((OleDbConnection)(revertConnections[this._scenesTableAdapter]));
                    this._scenesTableAdapter.Transaction = null;
                }
                if ((this._sequencesTableAdapter != null)) {
                    this._sequencesTableAdapter.Connection = ((OleDbConnection)(revertConnections[this._sequencesTableAdapter]));
                    this._sequencesTableAdapter.Transaction = null;
                }
                if ((this._timersTableAdapter != null)) {
                    this._timersTableAdapter.Connection = ((OleDbConnection)(revertConnections[this._timersTableAdapter]));
                    this._timersTableAdapter.Transaction = null;
                }
                if ((this._timeServersTableAdapter != null)) {
                    this._timeServersTableAdapter.Connection = ((OleDbConnection)(revertConnections[this._timeServersTableAdapter]));
                    // Last adapter restored. Only the AcceptChangesDuringUpdate flags remain to be
                    // put back.
                    this._timeServersTableAdapter.Transaction = null;
                }
                // Turns AcceptChangesDuringUpdate back on for the adapters recorded during
                // preparation, and for no others.
                if ((0 < adaptersWithAcceptChangesDuringUpdate.Count)) {
                    DataAdapter[] adapters = new System.Data.Common.DataAdapter[adaptersWithAcceptChangesDuringUpdate.Count];
                    adaptersWithAcceptChangesDuringUpdate.CopyTo(adapters);
                    for (int i = 0; (i < adapters.Length); i = (i + 1)) {
                        DataAdapter adapter = adapters[i];
                        adapter.AcceptChangesDuringUpdate = true;
                    }
                }
            }
            // Sum of the counts the adapters reported across all passes. It can be 0 even though
            // HasChanges was true, when every changed table lacks an adapter.
            return result;
        }

        /// <summary>
        ///Sorts the self-referenced table's rows
        ///</summary>
        [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected virtual void SortSelfReferenceRows(DataRow[] rows, DataRelation relation, bool childFirst) {
            // Sorts the array in place with SelfReferenceComparer. childFirst true puts
            // descendants before their ancestors and false puts ancestors first; rows not linked
            // by the relation end up in no fixed order.
            System.Array.Sort(rows, new SelfReferenceComparer(relation, childFirst));
        }
       [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected virtual bool MatchTableAdapterConnection(IDbConnection inputConnection)
        {
            // A connection set through the Connection setter makes every adapter pass, whatever
            // its connection string.
            if (this._connection != null)
                return true;
            // With no connection found or an adapter without one there is nothing to compare, so
            // the adapter passes. this.Connection is the connection of the first adapter, in
            // property order, that has one, so that adapter is compared with itself.
            if (this.Connection == null || inputConnection == null)
                return true;
            // Ordinal comparison requires the strings to match character for character, so a
            // difference only in letter case or spacing fails.
            if (string.Equals(this.Connection.ConnectionString, inputConnection.ConnectionString, StringComparison.Ordinal))
                return true;
            // Mismatch; UpdateAll responds with an ArgumentException.
            return false;
        }
	}
}
