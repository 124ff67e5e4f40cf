/*
 * Pairs a value of any type with a display name for list controls. Both are set once by the
 * constructor and are read-only after that. ToString returns the name, so a control that shows its
 * items through ToString displays the name, and Item gives back the value.
 */
namespace MivoZa.Collection
{
    public class ComboBoxItem<T>
    {
        private string m_name;
        private T m_item;

        public ComboBoxItem(T item, string name)
        {
            m_item = item;
            m_name = name;
        }

        /// <summary>
        /// ジェネリック型パラメータ
        /// </summary>
        /// <returns></returns>
        public T Item
        {
            get
            {
                return m_item;
            }
        }

        /// <summary>
        /// 表示名
        /// </summary>
        /// <returns></returns>
        public string Name
        {
            get
            {
                return m_name;
            }
        }

        /// <summary>
        /// string型に変換したときは、表示名を返す
        /// </summary>
        /// <returns></returns>
        /// <remarks></remarks>
        public override string ToString()
        {
            return m_name;
        }
    }
}
