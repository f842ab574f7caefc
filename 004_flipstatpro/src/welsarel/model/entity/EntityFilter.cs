namespace welsarel.model.entity
{
    /// <summary>
    /// Selects one page of rows: Count rows per page, Page counted from 1.
    /// </summary>
    public class EntityFilter
    {
        private int _page = 1;
        private int _count;

        public EntityFilter(int count)
        {
            _count = count;
        }

        public int Page { get { return _page; } set { _page = value; } }

        public int Count { get { return _count; } set { _count = value; } }
    }
}
