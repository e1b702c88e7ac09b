namespace TargetEditor
{
    using System;
    
    
    /// <summary>
    ///Represents a strongly typed in-memory cache of data.
    ///</summary>
    public partial class dali_blankDataSet : global::System.Data.DataSet
    {
        public partial class DeviceTypesRow : global::System.Data.DataRow
        {
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Description
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableDeviceTypes.DescriptionColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Description\' in table \'DeviceTypes\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableDeviceTypes.DescriptionColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsDescriptionNull()
            {
                return this.IsNull(this.tableDeviceTypes.DescriptionColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetDescriptionNull()
            {
                this[this.tableDeviceTypes.DescriptionColumn] = global::System.Convert.DBNull;
            }
        }

        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class GroupsRow : global::System.Data.DataRow
        {
            private GroupsDataTable tableGroups;

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal GroupsRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb)
            {
                this.tableGroups = ((GroupsDataTable)(this.Table));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int ID
            {
                get
                {
                    return ((int)(this[this.tableGroups.IDColumn]));
                }
                set
                {
                    this[this.tableGroups.IDColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Code
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableGroups.CodeColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Code\' in table \'Groups\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableGroups.CodeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Description
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableGroups.DescriptionColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Description\' in table \'Groups\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableGroups.DescriptionColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool Enabled
            {
                get
                {
                    try
                    {
                        return ((bool)(this[this.tableGroups.EnabledColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Enabled\' in table \'Groups\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableGroups.EnabledColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool Suspended
            {
                get
                {
                    try
                    {
                        return ((bool)(this[this.tableGroups.SuspendedColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Suspended\' in table \'Groups\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableGroups.SuspendedColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int IconIndex
            {
                get
                {
                    try
                    {
                        return ((int)(this[this.tableGroups.IconIndexColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'IconIndex\' in table \'Groups\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableGroups.IconIndexColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int CategoryID
            {
                get
                {
                    try
                    {
                        return ((int)(this[this.tableGroups.CategoryIDColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'CategoryID\' in table \'Groups\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableGroups.CategoryIDColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Inputs
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableGroups.InputsColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Inputs\' in table \'Groups\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableGroups.InputsColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Outputs
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableGroups.OutputsColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Outputs\' in table \'Groups\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableGroups.OutputsColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Points
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableGroups.PointsColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Points\' in table \'Groups\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableGroups.PointsColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Schedule
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableGroups.ScheduleColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Schedule\' in table \'Groups\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableGroups.ScheduleColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string ScheduleFlags
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableGroups.ScheduleFlagsColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'ScheduleFlags\' in table \'Groups\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableGroups.ScheduleFlagsColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string NVs
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableGroups.NVsColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'NVs\' in table \'Groups\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableGroups.NVsColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Notes
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableGroups.NotesColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Notes\' in table \'Groups\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableGroups.NotesColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int SelectorID
            {
                get
                {
                    try
                    {
                        return ((int)(this[this.tableGroups.SelectorIDColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'SelectorID\' in table \'Groups\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableGroups.SelectorIDColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Areas
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableGroups.AreasColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Areas\' in table \'Groups\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableGroups.AreasColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsCodeNull()
            {
                return this.IsNull(this.tableGroups.CodeColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetCodeNull()
            {
                this[this.tableGroups.CodeColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsDescriptionNull()
            {
                return this.IsNull(this.tableGroups.DescriptionColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetDescriptionNull()
            {
                this[this.tableGroups.DescriptionColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsEnabledNull()
            {
                return this.IsNull(this.tableGroups.EnabledColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetEnabledNull()
            {
                this[this.tableGroups.EnabledColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsSuspendedNull()
            {
                return this.IsNull(this.tableGroups.SuspendedColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetSuspendedNull()
            {
                this[this.tableGroups.SuspendedColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsIconIndexNull()
            {
                return this.IsNull(this.tableGroups.IconIndexColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetIconIndexNull()
            {
                this[this.tableGroups.IconIndexColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsCategoryIDNull()
            {
                return this.IsNull(this.tableGroups.CategoryIDColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetCategoryIDNull()
            {
                this[this.tableGroups.CategoryIDColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsInputsNull()
            {
                return this.IsNull(this.tableGroups.InputsColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetInputsNull()
            {
                this[this.tableGroups.InputsColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsOutputsNull()
            {
                return this.IsNull(this.tableGroups.OutputsColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetOutputsNull()
            {
                this[this.tableGroups.OutputsColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsPointsNull()
            {
                return this.IsNull(this.tableGroups.PointsColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetPointsNull()
            {
                this[this.tableGroups.PointsColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsScheduleNull()
            {
                return this.IsNull(this.tableGroups.ScheduleColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetScheduleNull()
            {
                this[this.tableGroups.ScheduleColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsScheduleFlagsNull()
            {
                return this.IsNull(this.tableGroups.ScheduleFlagsColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetScheduleFlagsNull()
            {
                this[this.tableGroups.ScheduleFlagsColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsNVsNull()
            {
                return this.IsNull(this.tableGroups.NVsColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetNVsNull()
            {
                this[this.tableGroups.NVsColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsNotesNull()
            {
                return this.IsNull(this.tableGroups.NotesColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetNotesNull()
            {
                this[this.tableGroups.NotesColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsSelectorIDNull()
            {
                return this.IsNull(this.tableGroups.SelectorIDColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetSelectorIDNull()
            {
                this[this.tableGroups.SelectorIDColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsAreasNull()
            {
                return this.IsNull(this.tableGroups.AreasColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetAreasNull()
            {
                this[this.tableGroups.AreasColumn] = global::System.Convert.DBNull;
            }
        }
        
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class HolidaysRow : global::System.Data.DataRow
        {
            private HolidaysDataTable tableHolidays;

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal HolidaysRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb)
            {
                this.tableHolidays = ((HolidaysDataTable)(this.Table));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int ID
            {
                get
                {
                    return ((int)(this[this.tableHolidays.IDColumn]));
                }
                set
                {
                    this[this.tableHolidays.IDColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Code
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableHolidays.CodeColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Code\' in table \'Holidays\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableHolidays.CodeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Description
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableHolidays.DescriptionColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Description\' in table \'Holidays\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableHolidays.DescriptionColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool Enabled
            {
                get
                {
                    try
                    {
                        return ((bool)(this[this.tableHolidays.EnabledColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Enabled\' in table \'Holidays\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableHolidays.EnabledColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public System.DateTime Date
            {
                get
                {
                    try
                    {
                        return ((global::System.DateTime)(this[this.tableHolidays.DateColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Date\' in table \'Holidays\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableHolidays.DateColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public short Duration
            {
                get
                {
                    try
                    {
                        return ((short)(this[this.tableHolidays.DurationColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Duration\' in table \'Holidays\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableHolidays.DurationColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsCodeNull()
            {
                return this.IsNull(this.tableHolidays.CodeColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetCodeNull()
            {
                this[this.tableHolidays.CodeColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsDescriptionNull()
            {
                return this.IsNull(this.tableHolidays.DescriptionColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetDescriptionNull()
            {
                this[this.tableHolidays.DescriptionColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsEnabledNull()
            {
                return this.IsNull(this.tableHolidays.EnabledColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetEnabledNull()
            {
                this[this.tableHolidays.EnabledColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsDateNull()
            {
                return this.IsNull(this.tableHolidays.DateColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetDateNull()
            {
                this[this.tableHolidays.DateColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsDurationNull()
            {
                return this.IsNull(this.tableHolidays.DurationColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetDurationNull()
            {
                this[this.tableHolidays.DurationColumn] = global::System.Convert.DBNull;
            }
        }
        
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class InputProfilesRow : global::System.Data.DataRow
        {
            private InputProfilesDataTable tableInputProfiles;

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal InputProfilesRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb)
            {
                this.tableInputProfiles = ((InputProfilesDataTable)(this.Table));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int InputID
            {
                get
                {
                    return ((int)(this[this.tableInputProfiles.InputIDColumn]));
                }
                set
                {
                    this[this.tableInputProfiles.InputIDColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int ProfileID
            {
                get
                {
                    return ((int)(this[this.tableInputProfiles.ProfileIDColumn]));
                }
                set
                {
                    this[this.tableInputProfiles.ProfileIDColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool Enabled
            {
                get
                {
                    try
                    {
                        return ((bool)(this[this.tableInputProfiles.EnabledColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Enabled\' in table \'InputProfiles\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableInputProfiles.EnabledColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int InputType
            {
                get
                {
                    try
                    {
                        return ((int)(this[this.tableInputProfiles.InputTypeColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'InputType\' in table \'InputProfiles\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableInputProfiles.InputTypeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int Param1
            {
                get
                {
                    try
                    {
                        return ((int)(this[this.tableInputProfiles.Param1Column]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Param1\' in table \'InputProfiles\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableInputProfiles.Param1Column] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int Param2
            {
                get
                {
                    try
                    {
                        return ((int)(this[this.tableInputProfiles.Param2Column]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Param2\' in table \'InputProfiles\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableInputProfiles.Param2Column] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int Param3
            {
                get
                {
                    try
                    {
                        return ((int)(this[this.tableInputProfiles.Param3Column]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Param3\' in table \'InputProfiles\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableInputProfiles.Param3Column] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int Param4
            {
                get
                {
                    try
                    {
                        return ((int)(this[this.tableInputProfiles.Param4Column]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Param4\' in table \'InputProfiles\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableInputProfiles.Param4Column] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int Param5
            {
                get
                {
                    try
                    {
                        return ((int)(this[this.tableInputProfiles.Param5Column]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Param5\' in table \'InputProfiles\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableInputProfiles.Param5Column] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int Param6
            {
                get
                {
                    try
                    {
                        return ((int)(this[this.tableInputProfiles.Param6Column]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Param6\' in table \'InputProfiles\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableInputProfiles.Param6Column] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int Param7
            {
                get
                {
                    try
                    {
                        return ((int)(this[this.tableInputProfiles.Param7Column]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Param7\' in table \'InputProfiles\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableInputProfiles.Param7Column] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int Param8
            {
                get
                {
                    try
                    {
                        return ((int)(this[this.tableInputProfiles.Param8Column]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Param8\' in table \'InputProfiles\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableInputProfiles.Param8Column] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsEnabledNull()
            {
                return this.IsNull(this.tableInputProfiles.EnabledColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetEnabledNull()
            {
                this[this.tableInputProfiles.EnabledColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsInputTypeNull()
            {
                return this.IsNull(this.tableInputProfiles.InputTypeColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetInputTypeNull()
            {
                this[this.tableInputProfiles.InputTypeColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsParam1Null()
            {
                return this.IsNull(this.tableInputProfiles.Param1Column);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetParam1Null()
            {
                this[this.tableInputProfiles.Param1Column] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsParam2Null()
            {
                return this.IsNull(this.tableInputProfiles.Param2Column);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetParam2Null()
            {
                this[this.tableInputProfiles.Param2Column] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsParam3Null()
            {
                return this.IsNull(this.tableInputProfiles.Param3Column);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetParam3Null()
            {
                this[this.tableInputProfiles.Param3Column] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsParam4Null()
            {
                return this.IsNull(this.tableInputProfiles.Param4Column);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetParam4Null()
            {
                this[this.tableInputProfiles.Param4Column] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsParam5Null()
            {
                return this.IsNull(this.tableInputProfiles.Param5Column);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetParam5Null()
            {
                this[this.tableInputProfiles.Param5Column] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsParam6Null()
            {
                return this.IsNull(this.tableInputProfiles.Param6Column);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetParam6Null()
            {
                this[this.tableInputProfiles.Param6Column] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsParam7Null()
            {
                return this.IsNull(this.tableInputProfiles.Param7Column);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetParam7Null()
            {
                this[this.tableInputProfiles.Param7Column] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsParam8Null()
            {
                return this.IsNull(this.tableInputProfiles.Param8Column);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetParam8Null()
            {
                this[this.tableInputProfiles.Param8Column] = global::System.Convert.DBNull;
            }
        }
        
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public class InputsRow : global::System.Data.DataRow
        {
            private InputsDataTable tableInputs;

            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            internal InputsRow(global::System.Data.DataRowBuilder rb) : 
                    base(rb)
            {
                this.tableInputs = ((InputsDataTable)(this.Table));
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public int ID
            {
                get
                {
                    return ((int)(this[this.tableInputs.IDColumn]));
                }
                set
                {
                    this[this.tableInputs.IDColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Code
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableInputs.CodeColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Code\' in table \'Inputs\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableInputs.CodeColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Description
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableInputs.DescriptionColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Description\' in table \'Inputs\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableInputs.DescriptionColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public string Location
            {
                get
                {
                    try
                    {
                        return ((string)(this[this.tableInputs.LocationColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Location\' in table \'Inputs\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableInputs.LocationColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool Enabled
            {
                get
                {
                    try
                    {
                        return ((bool)(this[this.tableInputs.EnabledColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Enabled\' in table \'Inputs\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableInputs.EnabledColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool Inverted
            {
                get
                {
                    try
                    {
                        return ((bool)(this[this.tableInputs.InvertedColumn]));
                    }
                    catch (global::System.InvalidCastException e)
                    {
                        throw new global::System.Data.StrongTypingException("The value for column \'Inverted\' in table \'Inputs\' is DBNull.", e);
                    }
                }
                set
                {
                    this[this.tableInputs.InvertedColumn] = value;
                }
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsCodeNull()
            {
                return this.IsNull(this.tableInputs.CodeColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetCodeNull()
            {
                this[this.tableInputs.CodeColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsDescriptionNull()
            {
                return this.IsNull(this.tableInputs.DescriptionColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetDescriptionNull()
            {
                this[this.tableInputs.DescriptionColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsLocationNull()
            {
                return this.IsNull(this.tableInputs.LocationColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetLocationNull()
            {
                this[this.tableInputs.LocationColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsEnabledNull()
            {
                return this.IsNull(this.tableInputs.EnabledColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetEnabledNull()
            {
                this[this.tableInputs.EnabledColumn] = global::System.Convert.DBNull;
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public bool IsInvertedNull()
            {
                return this.IsNull(this.tableInputs.InvertedColumn);
            }
            
            [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
            public void SetInvertedNull()
            {
                this[this.tableInputs.InvertedColumn] = global::System.Convert.DBNull;
            }
        }
        
        /// <summary>
        ///Represents strongly named DataRow class.
        ///</summary>
        [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")]
        public partial class InputTypesRow : global::System.Data.DataRow
        {
            private InputTypesDataTable tableInputTypes;
        }
    }
}
