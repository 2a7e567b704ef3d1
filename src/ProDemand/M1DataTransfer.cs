/*
 * Wraps an APITransferResponse in event arguments and raises OnDataTransfer synchronously on the
 * caller's thread; with no subscribers Transfer does nothing, and a null response is passed
 * through unchanged.
 */
using ProDemand.Models;
using System;

namespace ProDemand
{
    public delegate void DataTransfer(object sender, DataTransferEventArgs e);
    public class DataTransferEventArgs : EventArgs
    {
        public APITransferResponse data;
    }

    public class M1DataTransfer
    {
        public event DataTransfer OnDataTransfer;
        public void Transfer(APITransferResponse resp)
        {
            DataTransferEventArgs args = new DataTransferEventArgs();
            args.data = resp;
            if (OnDataTransfer != null)
            {
                OnDataTransfer(this, args);
            }
        }
    }
}
