/*
 * A serializable list of SItemInfo values, with helpers that read an item by index or the last
 * item.
 */
using System;
using System.Collections.Generic;

namespace Galvelor.AlviLia.Expresions
{
    [Serializable]
    public class ItemInfoStack: List<SItemInfo>
    {
        public SItemInfo get_SItem(int i)
        {
            return this[i];
        }

        public SItemInfo get_lastSItem()
        {
            // On an empty list this index is -1, so the List indexer throws
            // ArgumentOutOfRangeException.
            return this[this.Count - 1];
        }
    }
}
