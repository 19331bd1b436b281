using System.Collections.Generic;

namespace OnlineInvoice
{
    /// <summary>
    /// Státusz lista elem a kombókhoz (ValueMember: Id, DisplayMember: Name)
    /// </summary>
    public class OnlineStatus
    {
        public OnlineStatus(NavStatus pId, string pName)
        {
            id = (int)pId;
            name = pName;
        }

        private int id;
        private string name;

        public int Id { get { return id; } }
        public string Name { get { return name; } }

        public static List<OnlineStatus> NavNames
        {
            get
            {
                return new List<OnlineStatus> { new OnlineStatus(NavStatus.RECEIVED, "RECEIVED"),
                                                 new OnlineStatus(NavStatus.PROCESSING, "PROCESSING"),
                                                 new OnlineStatus(NavStatus.DONE, "DONE"),
                                                 new OnlineStatus(NavStatus.ABORTED, "ABORTED"),
                                                 new OnlineStatus(NavStatus.ERROR, "ERROR") };
            }
        }

        public static List<OnlineStatus> Names
        {
            get
            {
                return new List<OnlineStatus> { new OnlineStatus(NavStatus.RECEIVED, "Befogadva"),
                                                 new OnlineStatus(NavStatus.PROCESSING, "Feldolgozás alatt"),
                                                 new OnlineStatus(NavStatus.DONE, "Feldolgozva"),
                                                 new OnlineStatus(NavStatus.ABORTED, "Megszakítva"),
                                                 new OnlineStatus(NavStatus.ERROR, "Küldési hiba") };
            }
        }
    }
}
