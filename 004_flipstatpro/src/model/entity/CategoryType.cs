/*
 * Maps the integer category ids stored on listings to display names and builds the list of
 * selectable categories. getName and listAvailabeCategories both read the same constants, so a new
 * category needs a case in the switch and an entry in the list.
 */
using System;
using System.Collections.Generic;

namespace flipstatpro.model.entity
{
    public class CategoryType
    {
        public const string ALL = "All";
        public const string JUST_SOLD_NAME = "Just Sold";
        public const string ESTABLISH_SITES_NAME = "Established Sites";
        public const string STARTER_SITES_NAME = "Starter Sites";
        public const string MOST_ACTIVE_NAME = "Most Active";
        public const string ENDING_SOON_NAME = "Ending Soon";
        public const string UNCATEGORY_NAME = "Uncategory";

        /// <summary>
        /// ALL_CATEGORY has no case in getName and no entry in the list, so getName(-1) falls to
        /// the default and returns "Uncategory".
        /// </summary>
        public const int ALL_CATEGORY = -1;
        public const int JUST_SOLD = 0;
        public const int ESTABLISH_SITES = 1;
        public const int STARTER_SITES = 2;
        public const int MOST_ACTIVE = 3;
        public const int ENDING_SOON = 4;

        public static String getName(int categoryId)
        {
            switch (categoryId)
            {
                case JUST_SOLD: return JUST_SOLD_NAME;
                case ESTABLISH_SITES: return ESTABLISH_SITES_NAME;
                case STARTER_SITES: return STARTER_SITES_NAME;
                case MOST_ACTIVE: return MOST_ACTIVE_NAME;
                case ENDING_SOON: return ENDING_SOON_NAME;
                default: return UNCATEGORY_NAME;
            }
        }

        /// <summary>
        /// Builds a fresh list on each call with five entries in id order 0 to 4. A caller can
        /// change its copy without affecting other callers.
        /// </summary>
        public static List<UIItem<int>> listAvailabeCategories()
        {
            return new List<UIItem<int>>
            {
                new UIItem<int> (JUST_SOLD_NAME, JUST_SOLD),
                new UIItem<int> (ESTABLISH_SITES_NAME, ESTABLISH_SITES),
                new UIItem<int> (STARTER_SITES_NAME, STARTER_SITES),
                new UIItem<int> (MOST_ACTIVE_NAME, MOST_ACTIVE),
                new UIItem<int> (ENDING_SOON_NAME, ENDING_SOON)
            };
        }
    }
}
