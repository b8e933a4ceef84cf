/*
 * Defines an exception that records which class and function were involved when a non-const
 * function is called on a const object, and exposes both names read-only.
 */
namespace MIROZO.OpenNURBS
{
    public class ConstException : System.ApplicationException
    {
        private string m_ClassName;
        private string m_FunctionName;
        /// <summary>
        /// The message is always the same fixed text, and both arguments are stored as given, so a
        /// null name stays null.
        /// </summary>
        public ConstException(string class_name, string function_name)
            : base("Attempted to call a non-const function with a const object")
        {
            m_ClassName = class_name;
            m_FunctionName = function_name;
        }
        public string ClassName
        {
            get { return m_ClassName; }
        }
        public string FunctionName
        {
            get { return m_FunctionName; }
        }

    }
}
