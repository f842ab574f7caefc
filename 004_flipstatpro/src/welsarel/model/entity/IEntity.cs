namespace welsarel.model.entity
{
    /// <summary>
    /// A table row: its column names, their values in the same order, and its key.
    /// </summary>
    public interface IEntity<K>
    {
        string[] fields();

        object[] fieldValues();

        void setValue(string field, object value);

        K pkValue();
    }
}
