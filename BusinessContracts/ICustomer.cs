/*
 * Customer contract extending ICoreBiz with a settable integer id and a name.
 */
using System.ComponentModel.Composition;
using Contracts;

namespace BusinessContracts
{
    public interface ICustomer : ICoreBiz
    {
        int CustomerId { get; set; }

        string CustomerName { get; set; }
    }
}
