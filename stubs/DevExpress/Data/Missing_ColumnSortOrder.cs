// Stand-in for DevExpress (not available here): DevExpress.Data.ColumnSortOrder (a grid column's sort order), used by GridColumnSortInfo.
namespace DevExpress.Data
{
    public enum ColumnSortOrder { None, Ascending, Descending }
}
