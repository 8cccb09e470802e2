/*
 * Invoice variant of IInvoice that adds a customer id, a date, free text, a paid flag and a list
 * of line items.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel.Composition;
using Contracts;


namespace BusinessContracts
{
    public interface IInvoiceStandard : IInvoice
    {
        int CustomerId { get; set; }

        DateTime InvoiceDate { get; set; }

        string MoreInfo { get; set; }

        bool IsPaid { get; set; }

        /// <summary>
        /// Getter only, so this interface cannot swap in a new list, and its items are typed as the
        /// base IInvoiceLineItem.
        /// </summary>
        IList<IInvoiceLineItem> LineItems { get; }
    }
}
