namespace Constants
{
    /// <summary>
    /// How an order entry window is used: the mode it was opened in and whether it only shows an order.
    /// </summary>
    public class Order
    {
        public enum Mode
        {
            Create,
            Modify
        }

        public enum State
        {
            Entry,
            View
        }
    }
}
