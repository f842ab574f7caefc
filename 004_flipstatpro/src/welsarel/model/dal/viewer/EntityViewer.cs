using System.Windows.Forms;
using welsarel.model.entity;

namespace welsarel.model.dal.viewer
{
    /// <summary>
    /// Shows one page of entities at a time in a grid. Back stops at page 1; Next stops at the
    /// last page.
    /// </summary>
    public abstract class EntityViewer<K, E> where E : IEntity<K>
    {
        private IFilterHolder _filterHolder;
        private DataGridView _holder;
        private int _page = 1;
        private int _numOfRows = 0;
        private int _pageSize = 0;

        protected EntityViewer(IFilterHolder filterHolder, DataGridView holder)
        {
            _filterHolder = filterHolder;
            _holder = holder;
        }

        public DataGridView Holder { get { return _holder; } }
        protected int Total { get; set; } // the entities of all pages, as onLoad counted them

        /// <summary>
        /// Loads the given page; pages below 1 load page 1.
        /// </summary>
        public void load(int page)
        {
            EntityFilter filter = _filterHolder.getFilter();
            filter.Page = page < 1 ? 1 : page;
            _page = filter.Page;
            _pageSize = filter.Count;
            _numOfRows = onLoad(_holder, filter);
        }

        public void onNext()
        {
            if ((_page - 1) * _pageSize + _numOfRows < Total)
                load(_page + 1);
        }

        public void onBack()
        {
            if (_page > 1)
                load(_page - 1);
        }

        public abstract void add(E entity);

        /// <summary>
        /// Fills the holder with the filter's page and returns the number of rows shown.
        /// </summary>
        public abstract int onLoad(DataGridView holder, EntityFilter filter);

        public abstract void refreshRow(DataGridViewRow row);
    }
}
