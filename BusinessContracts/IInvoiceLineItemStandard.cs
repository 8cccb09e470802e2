/*
 * Extends IInvoiceLineItem with a settable product id, a count and a cost typed as double.
 */
using System.ComponentModel.Composition;
using Contracts;

namespace BusinessContracts
{
    public interface IInvoiceLineItemStandard : IInvoiceLineItem
    {
        int ProductId { get; set; }

        int Count { get; set; }

        double Cost { get; set; }
    }
}
