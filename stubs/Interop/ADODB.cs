// Stand-in for the ADO interop library (ADODB): only the record-set type that the parts cast to.
namespace ADODB
{
    public interface _Recordset
    {
    }

    public class RecordsetClass : _Recordset
    {
    }
}
