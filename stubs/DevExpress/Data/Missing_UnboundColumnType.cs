// Stand-in for DevExpress (not available here): DevExpress.Data.UnboundColumnType (type of an unbound grid column's values), used by the grid columns.
namespace DevExpress.Data
{
    public enum UnboundColumnType { Bound, Integer, Decimal, DateTime, String, Boolean, Object }
}
