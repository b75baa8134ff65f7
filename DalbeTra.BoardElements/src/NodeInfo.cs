/*
 * Holds an immutable node description: its field, its key and its display text. The two-argument
 * constructor uses the key as the text.
 */
namespace DalbeTra.BoardElements
{
    public class NodeInfo
    {
        public readonly string Field;
        public readonly string Key;
        public readonly string Text;

        public NodeInfo(string field, string key)
        {
            this.Field = field;
            this.Key = key;
            this.Text = key;
        }

        public NodeInfo(string field, string key, string text)
        {
            this.Field = field;
            this.Key = key;
            this.Text = text;
        }
    }
}
