namespace Constants
{
    /// <summary>
    /// The request that lists the actions a role can be given.
    /// </summary>
    public class ActionBean
    {
        public static string SERVLET_GET_ACTIONS = "ListAction";
    }
}
