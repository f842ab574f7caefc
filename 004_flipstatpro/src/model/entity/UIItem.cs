/*
 * Pairs a value with a display name. ToString returns the name, so list controls show the text
 * while Value carries the underlying value, such as a category id.
 */
namespace flipstatpro.model.entity
{
    public class UIItem<T>
    {
        private T _value;
        private string _displayName;

        public UIItem(string name, T value)
        {
            _value = value;
            _displayName = name;
        }

        public override string ToString()
        {
            return _displayName;
        }

        public T Value { get { return _value; } set { _value = value; } }

        public string DisplayName { get { return _displayName; } set { _displayName = value; } }
    }
}
