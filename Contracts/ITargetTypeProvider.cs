/*
 * Declares a single read-only TargetType, the value the target-type attributes carry.
 */
using System;

namespace Contracts
{
    public interface ITargetTypeProvider
    {
        Type TargetType { get; }
    }
}
