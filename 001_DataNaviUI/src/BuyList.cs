/*
 * Defines a typed DataSet holding one table, 購入, whose six columns are read and written through
 * typed row properties instead of column-name strings. Construction, deserialization and XML
 * reading all end by calling InitVars, which binds the cached table and column fields to whatever
 * the DataSet currently holds by name. Every typed accessor reads those cached fields, so they
 * have to be rebound after any schema change. The nested table makes NewRow produce 購入Row objects,
 * so its indexer, events and row properties can cast rows to that type. Row change notifications
 * go through the DataTable overrides, which raise the typed events after the base events.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Runtime.CompilerServices;
using System.Runtime.Serialization;
using System.Xml;

namespace DataNavi_UI
{

    [Serializable()]
    [DesignerCategoryAttribute("code")]
    [ToolboxItem(true)]
    [DebuggerStepThrough()]
    public class BuyList : DataSet
    {
        /// <summary>
        /// Cached reference to the 購入 table; it is null when the DataSet holds no table by that
        /// name, for example after the table is removed or after a schema without it is read.
        /// </summary>
        private 購入DataTable table購入;

        public BuyList()
        {
            // InitClass sets the DataSet settings and adds the table with its columns before the
            // handlers are attached, so building the schema does not reach SchemaChanged.
            this.InitClass();
            CollectionChangeEventHandler schemaChangedHandler = new CollectionChangeEventHandler(this.SchemaChanged);
            // One handler watches both collections, so removing either a table or a relation
            // refreshes the cached table field.
            base.Tables.CollectionChanged += schemaChangedHandler;
            base.Relations.CollectionChanged += schemaChangedHandler;
        }

        /// <summary>
        /// This deserialization constructor rebuilds the table and settings from the serialized
        /// schema string when one is present, rather than from InitClass. In that case the table
        /// exists only if the schema names 購入.
        /// </summary>
        protected BuyList(SerializationInfo info, StreamingContext context)
        {
            string strSchema = ((string)(info.GetValue("XmlSchema", typeof(string))));
            if ((strSchema != null))
            {
                DataSet ds = new DataSet();
                ds.ReadXmlSchema(new XmlTextReader(new StringReader(strSchema)));
                if ((ds.Tables["購入"] != null))
                {
                    // The copy constructor takes only table-level settings from the schema table;
                    // its columns arrive through the Merge below, which is why InitVars must run
                    // after Merge.
                    base.Tables.Add(new 購入DataTable(ds.Tables["購入"]));
                }
                this.DataSetName = ds.DataSetName;
                this.Prefix = ds.Prefix;
                this.Namespace = ds.Namespace;
                this.Locale = ds.Locale;
                this.CaseSensitive = ds.CaseSensitive;
                this.EnforceConstraints = ds.EnforceConstraints;
                // MissingSchemaAction.Add brings in every table and column present in the schema
                // copy but missing here, including the columns of the empty table just added.
                this.Merge(ds, false, System.Data.MissingSchemaAction.Add);
                this.InitVars();
            }
            else
            {
                this.InitClass();
            }
            // Row data is loaded only after the schema is in place, whichever branch built it.
            this.GetSerializationData(info, context);
            CollectionChangeEventHandler schemaChangedHandler = new CollectionChangeEventHandler(this.SchemaChanged);
            this.Tables.CollectionChanged += schemaChangedHandler;
            this.Relations.CollectionChanged += schemaChangedHandler;
        }

        [BrowsableAttribute(false)]
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Content)]
        public 購入DataTable 購入
        {
            get
            {
                return this.table購入;
            }
        }

        public override DataSet Clone()
        {
            // The copy's cached fields are rebound by InitVars, so they point at the copy's own
            // table and columns.
            BuyList cln = ((BuyList)(base.Clone()));
            cln.InitVars();
            return cln;
        }

        /// <summary>
        /// Returning false stops the Tables collection from being persisted, because InitClass or
        /// the incoming schema rebuilds the table.
        /// </summary>
        protected override bool ShouldSerializeTables()
        {
            return false;
        }

        protected override bool ShouldSerializeRelations()
        {
            return false;
        }

        protected override void ReadXmlSerializable(XmlReader reader)
        {
            // Reset empties the tables first; without it, adding a second table named 購入 below
            // would fail with a duplicate name.
            this.Reset();
            DataSet ds = new DataSet();
            ds.ReadXml(reader);
            if ((ds.Tables["購入"] != null))
            {
                base.Tables.Add(new 購入DataTable(ds.Tables["購入"]));
            }
            this.DataSetName = ds.DataSetName;
            this.Prefix = ds.Prefix;
            this.Namespace = ds.Namespace;
            this.Locale = ds.Locale;
            this.CaseSensitive = ds.CaseSensitive;
            this.EnforceConstraints = ds.EnforceConstraints;
            this.Merge(ds, false, System.Data.MissingSchemaAction.Add);
            this.InitVars();
        }

        protected override System.Xml.Schema.XmlSchema GetSchemaSerializable()
        {
            // The schema makes a round trip through memory. WriteXmlSchema fills the stream, and
            // Position must go back to 0, or the read would start at the end and find nothing.
            System.IO.MemoryStream stream = new System.IO.MemoryStream();
            this.WriteXmlSchema(new XmlTextWriter(stream, null));
            stream.Position = 0;
            return System.Xml.Schema.XmlSchema.Read(new XmlTextReader(stream), null);
        }

        internal void InitVars()
        {
            // The lookup yields null when no table is named 購入, and the table's own InitVars is
            // then skipped.
            this.table購入 = ((購入DataTable)(base.Tables["購入"]));
            if ((this.table購入 != null))
            {
                this.table購入.InitVars();
            }
        }

        private void InitClass()
        {
            // These fixed settings apply only to a newly built DataSet; deserialized instances
            // take theirs from the incoming schema. Comparisons are case-insensitive, and
            // constraints such as the non-null columns are enforced.
            this.DataSetName = "BuyList";
            this.Prefix = "";
            this.Namespace = "http://tempuri.org/XMLSchema1.xsd";
            this.Locale = new System.Globalization.CultureInfo("ja-JP");
            this.CaseSensitive = false;
            this.EnforceConstraints = true;
            this.table購入 = new 購入DataTable();
            base.Tables.Add(this.table購入);
        }

        /// <summary>
        /// Returning false keeps the 購入 property out of serializers that honor the ShouldSerialize
        /// pattern.
        /// </summary>
        private bool ShouldSerialize購入()
        {
            return false;
        }

        /// <summary>
        /// Only removals matter. After a table or relation is removed, InitVars rebinds the cached
        /// field, which becomes null if 購入 itself was the one removed.
        /// </summary>
        private void SchemaChanged(object sender, CollectionChangeEventArgs e)
        {
            if ((e.Action == System.ComponentModel.CollectionChangeAction.Remove))
            {
                this.InitVars();
            }
        }

        [DebuggerStepThrough()]
        public class 購入DataTable : DataTable, IEnumerable
        {
            /// <summary>
            /// Backing delegates for the four typed events; each stays null until a handler
            /// subscribes, which the On* overrides test before raising.
            /// </summary>
            private 購入RowChangeEventHandler 購入RowDeletingEvent;
            private 購入RowChangeEventHandler 購入RowChangingEvent;
            private 購入RowChangeEventHandler 購入RowDeletedEvent;
            private 購入RowChangeEventHandler 購入RowChangedEvent;
            private DataColumn column商品コード;
            private DataColumn column商品名;
            private DataColumn column単価;
            private DataColumn column数量;
            private DataColumn column購入先名;
            private DataColumn column購入日;

            internal 購入DataTable() : 
                    base("購入")
            {
                this.InitClass();
            }

            /// <summary>
            /// Precondition: the table must belong to a DataSet, because its settings are compared
            /// with that DataSet's. A setting is copied only where the source table overrides its
            /// DataSet, so the others stay inherited from the DataSet this table joins.
            /// </summary>
            internal 購入DataTable(DataTable table) : 
                    base(table.TableName)
            {
                if ((table.CaseSensitive != table.DataSet.CaseSensitive))
                {
                    this.CaseSensitive = table.CaseSensitive;
                }
                // Locales are compared by their string form rather than by reference.
                if ((table.Locale.ToString() != table.DataSet.Locale.ToString()))
                {
                    this.Locale = table.Locale;
                }
                if ((table.Namespace != table.DataSet.Namespace))
                {
                    this.Namespace = table.Namespace;
                }
                this.Prefix = table.Prefix;
                this.MinimumCapacity = table.MinimumCapacity;
                this.DisplayExpression = table.DisplayExpression;
            }

            [BrowsableAttribute(false)]
            public int Count
            {
                get
                {
                    return this.Rows.Count;
                }
            }

            /// <summary>
            /// These internal accessors are used by 購入Row; each returns null if InitVars found no
            /// column of that name.
            /// </summary>
            internal DataColumn 商品コードColumn
            {
                get
                {
                    return this.column商品コード;
                }
            }

            internal DataColumn 商品名Column
            {
                get
                {
                    return this.column商品名;
                }
            }

            internal DataColumn 単価Column
            {
                get
                {
                    return this.column単価;
                }
            }

            internal DataColumn 数量Column
            {
                get
                {
                    return this.column数量;
                }
            }

            internal DataColumn 購入先名Column
            {
                get
                {
                    return this.column購入先名;
                }
            }

            internal DataColumn 購入日Column
            {
                get
                {
                    return this.column購入日;
                }
            }

            /// <summary>
            /// An index outside 0 to Count-1 throws from Rows before any cast happens.
            /// </summary>
            public 購入Row this[int index]
            {
                get
                {
                    return ((購入Row)(this.Rows[index]));
                }
            }

            public event 購入RowChangeEventHandler 購入RowChanging
            {
                // Synchronized locks on the table instance, so concurrent subscribe and
                // unsubscribe calls do not lose handlers.
                [MethodImpl(MethodImplOptions.Synchronized)]
                add
                {
                    this.購入RowChangingEvent += value;
                }
                [MethodImpl(MethodImplOptions.Synchronized)]
                remove
                {
                    this.購入RowChangingEvent -= value;
                }
            }

            public event 購入RowChangeEventHandler 購入RowDeleting
            {
                [MethodImpl(MethodImplOptions.Synchronized)]
                add
                {
                    this.購入RowDeletingEvent += value;
                }
                [MethodImpl(MethodImplOptions.Synchronized)]
                remove
                {
                    this.購入RowDeletingEvent -= value;
                }
            }

            public event 購入RowChangeEventHandler 購入RowChanged
            {
                [MethodImpl(MethodImplOptions.Synchronized)]
                add
                {
                    this.購入RowChangedEvent += value;
                }
                [MethodImpl(MethodImplOptions.Synchronized)]
                remove
                {
                    this.購入RowChangedEvent -= value;
                }
            }

            public event 購入RowChangeEventHandler 購入RowDeleted
            {
                [MethodImpl(MethodImplOptions.Synchronized)]
                add
                {
                    this.購入RowDeletedEvent += value;
                }
                [MethodImpl(MethodImplOptions.Synchronized)]
                remove
                {
                    this.購入RowDeletedEvent -= value;
                }
            }

            /// <summary>
            /// Takes a row made by New購入Row; Rows.Add rejects a row that already belongs to a
            /// table.
            /// </summary>
            public void Add購入Row(購入Row row)
            {
                this.Rows.Add(row);
            }

            /// <summary>
            /// Values are assigned by position, so the argument order must match the column order
            /// in InitClass. For ("A1", "n", 120, 3, "s", d), 120 lands in 単価 and 3 lands in 数量.
            /// </summary>
            public 購入Row Add購入Row(string 商品コード, string 商品名, long 単価, long 数量, string 購入先名, System.DateTime 購入日)
            {
                購入Row rowData購入 = ((購入Row)(this.NewRow()));
                rowData購入.ItemArray = new object[] {
                        商品コード,
                        商品名,
                        単価,
                        数量,
                        購入先名,
                        購入日};
                // No later than this call, the non-null columns are enforced, so a null argument
                // raises an exception and no row is added.
                this.Rows.Add(rowData購入);
                return rowData購入;
            }

            /// <summary>
            /// Enumerates Rows directly, so foreach yields items typed as object, and callers cast
            /// each one to 購入Row.
            /// </summary>
            public IEnumerator GetEnumerator()
            {
                return this.Rows.GetEnumerator();
            }

            public override DataTable Clone()
            {
                購入DataTable cln = ((購入DataTable)(base.Clone()));
                cln.InitVars();
                return cln;
            }

            /// <summary>
            /// Makes DataTable copies come out as 購入DataTable, which the cast in Clone depends on.
            /// </summary>
            protected override DataTable CreateInstance()
            {
                return new 購入DataTable();
            }

            /// <summary>
            /// Each column is looked up by name. A missing name leaves that field null, and the row
            /// property that uses it then fails.
            /// </summary>
            internal void InitVars()
            {
                this.column商品コード = base.Columns["商品コード"];
                this.column商品名 = base.Columns["商品名"];
                this.column単価 = base.Columns["単価"];
                this.column数量 = base.Columns["数量"];
                this.column購入先名 = base.Columns["購入先名"];
                this.column購入日 = base.Columns["購入日"];
            }

            private void InitClass()
            {
                this.column商品コード = new DataColumn("商品コード", typeof(string), null, System.Data.MappingType.Element);
                base.Columns.Add(this.column商品コード);
                this.column商品名 = new DataColumn("商品名", typeof(string), null, System.Data.MappingType.Element);
                base.Columns.Add(this.column商品名);
                this.column単価 = new DataColumn("単価", typeof(long), null, System.Data.MappingType.Element);
                base.Columns.Add(this.column単価);
                this.column数量 = new DataColumn("数量", typeof(long), null, System.Data.MappingType.Element);
                base.Columns.Add(this.column数量);
                this.column購入先名 = new DataColumn("購入先名", typeof(string), null, System.Data.MappingType.Element);
                base.Columns.Add(this.column購入先名);
                this.column購入日 = new DataColumn("購入日", typeof(System.DateTime), null, System.Data.MappingType.Element);
                base.Columns.Add(this.column購入日);
                // Every column rejects DBNull, so a row can be added only after all six values are
                // set.
                this.column商品コード.AllowDBNull = false;
                this.column商品名.AllowDBNull = false;
                this.column単価.AllowDBNull = false;
                this.column数量.AllowDBNull = false;
                this.column購入先名.AllowDBNull = false;
                this.column購入日.AllowDBNull = false;
            }

            /// <summary>
            /// The new row is detached and has no values set; reading one of its properties before
            /// assigning it throws. It joins the table only through Add購入Row.
            /// </summary>
            public 購入Row New購入Row()
            {
                return ((購入Row)(this.NewRow()));
            }

            /// <summary>
            /// Makes NewRow build 購入Row instances, which the casts to 購入Row in this table rely on.
            /// </summary>
            protected override DataRow NewRowFromBuilder(DataRowBuilder builder)
            {
                return new 購入Row(builder);
            }

            protected override System.Type GetRowType()
            {
                return typeof(購入Row);
            }

            protected override void OnRowChanged(DataRowChangeEventArgs e)
            {
                base.OnRowChanged(e);
                // The null test guards the call, so the event fires only when at least one handler
                // is subscribed, and fires after the base DataTable event has run.
                if ((this.購入RowChangedEvent != null))
                {
                    this.購入RowChangedEvent(this, new 購入RowChangeEvent(((購入Row)(e.Row)), e.Action));
                }
            }

            /// <summary>
            /// Runs before a change is committed; the base handlers run first, then the typed event
            /// receives the same row and action.
            /// </summary>
            protected override void OnRowChanging(DataRowChangeEventArgs e)
            {
                base.OnRowChanging(e);
                if ((this.購入RowChangingEvent != null))
                {
                    this.購入RowChangingEvent(this, new 購入RowChangeEvent(((購入Row)(e.Row)), e.Action));
                }
            }

            protected override void OnRowDeleted(DataRowChangeEventArgs e)
            {
                base.OnRowDeleted(e);
                if ((this.購入RowDeletedEvent != null))
                {
                    this.購入RowDeletedEvent(this, new 購入RowChangeEvent(((購入Row)(e.Row)), e.Action));
                }
            }

            /// <summary>
            /// Runs while the row can still be read, before it is marked deleted; base handlers run
            /// first.
            /// </summary>
            protected override void OnRowDeleting(DataRowChangeEventArgs e)
            {
                base.OnRowDeleting(e);
                if ((this.購入RowDeletingEvent != null))
                {
                    this.購入RowDeletingEvent(this, new 購入RowChangeEvent(((購入Row)(e.Row)), e.Action));
                }
            }

            /// <summary>
            /// Rows.Remove takes the row out of the collection immediately instead of only marking
            /// it deleted, so later AcceptChanges or RejectChanges calls never see it.
            /// </summary>
            public void Remove購入Row(購入Row row)
            {
                this.Rows.Remove(row);
            }
        }

        [DebuggerStepThrough()]
        public class 購入Row : DataRow
        {
            private 購入DataTable table購入;

            internal 購入Row(DataRowBuilder rb) : 
                    base(rb)
            {
                // The owning table is cached once; every property accessor below goes through its
                // column fields.
                this.table購入 = ((購入DataTable)(this.Table));
            }

            public string 商品コード
            {
                get
                {
                    // The cast throws InvalidCastException while the value is still DBNull, as on
                    // a fresh row from New購入Row.
                    return ((string)(this[this.table購入.商品コードColumn]));
                }
                set
                {
                    this[this.table購入.商品コードColumn] = value;
                }
            }

            public string 商品名
            {
                get
                {
                    return ((string)(this[this.table購入.商品名Column]));
                }
                set
                {
                    this[this.table購入.商品名Column] = value;
                }
            }

            public long 単価
            {
                get
                {
                    // The cast fails if the stored value is not a long. DBNull cannot appear in
                    // stored rows because the column rejects it.
                    return ((long)(this[this.table購入.単価Column]));
                }
                set
                {
                    this[this.table購入.単価Column] = value;
                }
            }

            public long 数量
            {
                get
                {
                    return ((long)(this[this.table購入.数量Column]));
                }
                set
                {
                    this[this.table購入.数量Column] = value;
                }
            }

            public string 購入先名
            {
                get
                {
                    return ((string)(this[this.table購入.購入先名Column]));
                }
                set
                {
                    this[this.table購入.購入先名Column] = value;
                }
            }

            public System.DateTime 購入日
            {
                get
                {
                    // The column stores DateTime, so the cast returns the stored value directly
                    // once it is set.
                    return ((System.DateTime)(this[this.table購入.購入日Column]));
                }
                set
                {
                    this[this.table購入.購入日Column] = value;
                }
            }
        }

        [DebuggerStepThrough()]
        public class 購入RowChangeEvent : EventArgs
        {
            private 購入Row eventRow;

            private DataRowAction eventAction;

            public 購入RowChangeEvent(購入Row row, DataRowAction action)
            {
                this.eventRow = row;
                this.eventAction = action;
            }

            public 購入Row Row
            {
                get
                {
                    return this.eventRow;
                }
            }

            public DataRowAction Action
            {
                get
                {
                    return this.eventAction;
                }
            }
        }

        /// <summary>
        /// Handler signature shared by all four typed events; the sender is the 購入DataTable that
        /// raises the event.
        /// </summary>
        public delegate void 購入RowChangeEventHandler(object sender, 購入RowChangeEvent e);
    }
}
