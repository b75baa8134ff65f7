/*
 * Empty class whose parameterless constructor does nothing.
 */
namespace TallaNex.Class.Database
{
    public class BigQueryDumpster
    {
        public BigQueryDumpster()
        {

        }
    }
    
}
