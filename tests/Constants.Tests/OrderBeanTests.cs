/*
 * Round-trips an order message: the blank fields of a fresh bean are split on '|', four of them
 * are filled, and setMessageForClient then getMessageForClient must give the joined text back
 * unchanged.
 */
using System;
using Constants;
using Xunit;

namespace Constants.Tests
{
    public class OrderBeanTests
    {
        [Fact]
        public void AnOrderMessageIsReadBackIntoTheBeanAsItWasWritten()
        {
            string[] parts = new OrderBean().getMessageForClient().Split('|');
            parts[0] = "4100000001";
            parts[9] = "RELIANCE";
            parts[23] = "250";
            // The date text follows the current culture, so the bean must keep exactly this
            // string.
            parts[62] = new DateTime(2024, 1, 2, 9, 15, 30).ToString();
            string message = string.Join("|", parts);

            OrderBean bean = new OrderBean();
            bean.setMessageForClient(message);

            Assert.Equal(message, bean.getMessageForClient());
        }
    }
}
