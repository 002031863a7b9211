/*
 * Holds a list of client strings and one data string.
 */
using System.Collections.Generic;

namespace DirectMessageController
{
   public class ClientData
    {
       public List<string> objClientList;
       public string strData;
    }
}
