// Stand-in for DevExpress (not available here): DevExpress.Data.RowDeletingEventArgs (a grid row about to be deleted), raised by the grid views.
using System.ComponentModel;

namespace DevExpress.Data
{
    public class RowDeletingEventArgs : CancelEventArgs
    {
        public RowDeletingEventArgs(int rowHandle, object row) { RowHandle = rowHandle; Row = row; }
        public int RowHandle { get; private set; }
        public object Row { get; private set; }
    }

    public delegate void RowDeletingEventHandler(object sender, RowDeletingEventArgs e);
}
