/*
 * Builds combo box item lists of upload statuses from the NavStatus enum. Each item holds the enum
 * value as Id and either the member name or a Hungarian label as Name. Every property call builds
 * a new list.
 */
using System;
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

        /// <summary>
        /// A NAV státusz nevei (RECEIVED, PROCESSING, ...)
        /// </summary>
        public static List<OnlineStatus> NavNames
        {
            get { return StatusList(null); }
        }

        public static List<OnlineStatus> Names
        {
            get { return StatusList(new string[] { "Befogadva", "Feldolgozás alatt", "Feldolgozva", "Megszakítva", "Küldési hiba" }); }
        }

        private static List<OnlineStatus> StatusList(string[] pNames)
        {
            List<OnlineStatus> list = new List<OnlineStatus>();
            foreach (NavStatus status in Enum.GetValues(typeof(NavStatus)))
                list.Add(new OnlineStatus(status, pNames == null ? status.ToString() : pNames[(int)status]));
            return list;
        }
    }
}
