/*
 * Holds a project's id, name and contract number; FullName prefixes the contract number when
 * present.
 */
namespace TallaNex
{
    public class Project
    {
        public int ProjectId { get; set; }

        public string Name { get; set; }

        public string ContractNo { get; set; }

        public string FullName
        {
            get
            {
                return string.IsNullOrEmpty(ContractNo) ? Name : $"{ContractNo} - {Name}";
            }
        }
    }
}
