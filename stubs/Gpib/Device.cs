// Stand-in for the GPIB board driver (a card and its Windows DLL): each board and primary address
// is one simulated instrument that keeps what a command sets and answers a query with it.
using System;
using System.Collections.Generic;

namespace Gpib
{
    public class Device
    {
        static readonly Dictionary<string, Dictionary<string, string>> instruments = new Dictionary<string, Dictionary<string, string>>();
        readonly Dictionary<string, string> values;
        readonly Queue<string> replies = new Queue<string>();

        public Device(int board, byte primaryAddress)
        {
            string key = board + ":" + primaryAddress;
            if (!instruments.TryGetValue(key, out values))
                instruments[key] = values = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        }

        /// <summary>
        /// "FREQ 10" stores 10 under FREQ; "FREQ?" or "FREQ" queues what FREQ holds for ReadString.
        /// </summary>
        public void Write(string command)
        {
            int space = command.IndexOf(' ');
            string value;
            if (space >= 0)
                values[command.Substring(0, space)] = command.Substring(space + 1);
            else if (values.TryGetValue(command.TrimEnd('?'), out value))
                replies.Enqueue(value);
        }

        public string ReadString()
        {
            return replies.Count > 0 ? replies.Dequeue() : "";
        }
    }
}
