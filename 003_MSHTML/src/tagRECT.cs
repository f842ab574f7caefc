/*
 * Holds a rectangle as four int edges, kept in declared order for marshaling.
 */
using System.Runtime.InteropServices;

namespace MSHTML
{
    /// <summary>
    /// Pack = 4 leaves no padding here, since each field is a 4-byte int.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack = 4)]
    public struct tagRECT
    {
        public int left;
        public int top;
        public int right;
        public int bottom;
    }
}
