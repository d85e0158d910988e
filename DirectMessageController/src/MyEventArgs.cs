using System;
using System.Collections.Generic;

namespace DirectMessageController
{
    /// <summary>
    /// One parsed record and the type of the parser that read it.
    /// </summary>
    public class MyEventArgs : EventArgs
    {
        public object objMessage;
        public Type objMessageType;
    }

    /// <summary>
    /// One message for the clients whose login keys are listed.
    /// </summary>
    public class ClientData
    {
        public List<string> objClientList;
        public string strData;
    }
}
