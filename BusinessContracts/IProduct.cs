/*
 * Product contract extending ICoreBiz with a settable integer id and a product name.
 */
using System.ComponentModel.Composition;
using Contracts;

namespace BusinessContracts
{
    public interface IProduct : ICoreBiz
    {
        int ProductId { get; set; }

        string ProductName { get; set; }

    }
}
