/*
 * Declares a combinable change-state flag set and the interface through which business objects
 * expose it.
 */
using System;

namespace Contracts
{
    /// <summary>
    /// Flags can be combined, for example Modified | Created gives 5, while Unchanged is 0.
    /// </summary>
    [Flags]
    public enum InstanceState
    {
        Unchanged = 0,
        Modified = 1,
        Deleted = 2,
        Created = 4
    }

    public interface ICoreBiz
    {
        InstanceState InstanceState { get; set; }
    }
}
