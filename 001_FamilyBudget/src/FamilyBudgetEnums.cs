/*
 * Provides fixed lookup lists for combo boxes. Each nested class pairs an enum with a static
 * ArrayList of CustomComboBoxItem entries whose ids equal the enum's integer values. Each also
 * supplies the names "Id" and "Name" for a list control's ValueMember and DisplayMember. Each list
 * is built on the first read of Names, and the same instance is returned afterward, so anything a
 * caller adds or removes is seen by every later reader. An Id taken from an item can be cast to
 * the matching Value.
 */
using System.Collections;
using Cobra.Util;

namespace FamilyBudget
{
    public class FamilyBudgetEnums
    {
        public class Sides
        {
            /// <summary>
            /// Null until the first read of Names; from then on it holds the single list shared by
            /// all callers.
            /// </summary>
            private static  ArrayList mItems = null;

            /// <summary>
            /// The integer values are repeated as literal ids in Names, so changing one here means
            /// changing the matching item there too.
            /// </summary>
            public enum Value
            {
                income = 1,
                cost = -1
            }

            public static ArrayList Names 
            {
                get 
                {
                    if(mItems == null)
                    {
                        mItems = new ArrayList();
                        mItems.Add(new CustomComboBoxItem(1,"bevétel"));
                        mItems.Add(new CustomComboBoxItem(-1,"kiadás"));
                    }
                    return mItems;
                }
            }
            public static string ValueMember
            {
                get { return "Id"; }
            }

            public static string DisplayMember
            {
                get { return "Name"; }
            }
        }

        public class LoanSide
        {
            private static ArrayList mItems = null;

            /// <summary>
            /// As in Sides, 1 and -1 are repeated as literal ids in Names below and must be kept in
            /// step by hand.
            /// </summary>
            public enum Value
            {
                loan_gotten = 1,
                loan_given = -1
            }

            public static ArrayList Names
            {
                get
                {
                    if (mItems == null)
                    {
                        mItems = new ArrayList();
                        mItems.Add(new CustomComboBoxItem(1, "kapott kölcsön"));
                        mItems.Add(new CustomComboBoxItem(-1, "adott kölcsön"));
                    }
                    return mItems;
                }
            }
            public static string ValueMember
            {
                get { return "Id"; }
            }

            public static string DisplayMember
            {
                get { return "Name"; }
            }
        }
        public class Months
        {
            private static ArrayList mItems = null;

            /// <summary>
            /// Numbered 1 to 12 like DateTime.Month, so a month number can be cast straight to
            /// Value and used as an id in Names.
            /// </summary>
            public enum Value
            {
                jan = 1,
                febr = 2,
                marz = 3,
                apr = 4,
                may = 5,
                june = 6,
                july = 7,
                aug = 8,
                sept = 9,
                oct = 10,
                nov = 11,
                dec = 12
            }

            public static ArrayList Names
            {
                get
                {
                    if (mItems == null)
                    {
                        mItems = new ArrayList();
                        mItems.Add(new CustomComboBoxItem(1, "Január"));
                        mItems.Add(new CustomComboBoxItem(2, "Február"));
                        mItems.Add(new CustomComboBoxItem(3, "Március"));
                        mItems.Add(new CustomComboBoxItem(4, "Április"));
                        mItems.Add(new CustomComboBoxItem(5, "Május"));
                        mItems.Add(new CustomComboBoxItem(6, "Június"));
                        mItems.Add(new CustomComboBoxItem(7, "Július"));
                        mItems.Add(new CustomComboBoxItem(8, "Augusztus"));
                        mItems.Add(new CustomComboBoxItem(9, "Szeptember"));
                        mItems.Add(new CustomComboBoxItem(10, "Október"));
                        mItems.Add(new CustomComboBoxItem(11, "November"));
                        mItems.Add(new CustomComboBoxItem(12, "December"));
                    }
                    return mItems;
                }
            }
            /// <summary>
            /// Names handed to a list control so it reads each item's Id as the value and its Name
            /// as the shown text.
            /// </summary>
            public static string ValueMember
            {
                get { return "Id"; }
            }

            public static string DisplayMember
            {
                get { return "Name"; }
            }
        }
    }
}
