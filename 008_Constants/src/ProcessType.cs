namespace Constants
{
    /// <summary>
    /// Positions in a server answer that tell a failed request: the status field of the header record
    /// (greater than 0 on a failure) and the field that carries the error text.
    /// </summary>
    public class ProcessType
    {
        public enum ResponseRelatedInfo
        {
            ErrorTemplate = 0
        }

        public enum ErrorTemplateFields
        {
            ErrorMessage = 1
        }
    }
}
