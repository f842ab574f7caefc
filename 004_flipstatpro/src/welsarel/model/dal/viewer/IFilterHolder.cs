using welsarel.model.entity;

namespace welsarel.model.dal.viewer
{
    /// <summary>
    /// Supplies the filter, with its page size, that a viewer loads its pages with.
    /// </summary>
    public interface IFilterHolder
    {
        EntityFilter getFilter();
    }
}
