/*
 * Wraps each Dumpster in a DumpsterHost and keeps a BindingList of hosts mirrored to an underlying
 * DumpsterList in both directions. Changes raised by the base list are copied in through
 * List_Changed. Inserts or removals made on this list are pushed back through the overridden
 * InsertItem and RemoveItem. The _isSyncing, _isAdding and _isRemoving flags mark which side
 * started a change, so its echo is ignored.
 */
using System.ComponentModel;
using System.Linq;

namespace TallaNex
{
    public class DumpsterHost
    {
        public DumpsterHost() { }
        public DumpsterHost(Dumpster store)
        {
            Store = store;
        }

        public string StoreName
            => Store == null ? null : Store.StoreName;

        public Dumpster Store { get; }
    }

    public class DumpsterHostList : BindingList<DumpsterHost>
    {
        private DumpsterList _baselist;

        /// <summary>
        /// Set during a full rebuild so neither direction forwards the per-item changes that Clear
        /// and Add produce.
        /// </summary>
        private bool _isSyncing = false;
        private bool _isRemoving = false;
        private bool _isAdding = false;
        public DumpsterHostList(DumpsterList baselist)
        {
            _baselist = baselist;
            _baselist.ListChanged += List_Changed;
            SyncList();
        }

        private void SyncList()
        {
            try
            {
                _isSyncing = true;
                this.Clear();

                foreach (var s in _baselist)
                    this.Add(new DumpsterHost(s));
            }
            finally
            {
                _isSyncing = false;
            }
        }

        private void List_Changed(object sender, ListChangedEventArgs e)
        {
            switch (e.ListChangedType)
            {
                case ListChangedType.ItemAdded:
                    // Skipped while this list is inserting, since the event is then the echo of
                    // that insert; base.InsertItem avoids pushing it back again.
                    if (!_isAdding && !_isSyncing)
                        base.InsertItem(e.NewIndex, new DumpsterHost(_baselist[e.NewIndex]));
                    break;
                case ListChangedType.ItemDeleted:
                    if (!_isRemoving && !_isSyncing)
                        base.RemoveItem(e.NewIndex);
                    break;
                case ListChangedType.Reset:
                    if (!_isSyncing)
                        SyncList();
                    break;
            }
        }

        protected override void RemoveItem(int index)
        {
            try
            {
                _isRemoving = true;
                base.RemoveItem(index);
                if (!_isSyncing)
                    _baselist.RemoveAt(index);
            }
            finally
            {
                _isRemoving = false;
            }
        }

        protected override void InsertItem(int index, DumpsterHost item)
        {
            try
            {
                _isAdding = true;
                base.InsertItem(index, item);
                if (!_isSyncing)
                    _baselist.Insert(index, item.Store);
            }
            finally
            {
                _isAdding = false;
            }
        }

        protected override object AddNewCore()
        {
            var store = new SQLDumpster();
            _baselist.Add(store);
            // The new host was added by List_Changed reacting to the base list's ItemAdded event,
            // so it is the last item here.
            return Items.Last();
        }
    }
}
