using System.Collections.Generic;
using System.Linq;
using Ralvero.Valvario.KMC.Plugin;
using GalleVio;
using GalleVio.SqlServerModel;

namespace EvlaTix.KMLib.ToolRelated
{
    /// <summary>
    /// The server's tool catalogue: categories, subcategories, substrates and makers, which tools
    /// name by number.
    /// </summary>
    public class ToolInfos
    {
        public List<ToolCategory> ToolCategories { get; private set; } = new List<ToolCategory>();
        public List<ToolSubcategory> ToolSubcategories { get; private set; } = new List<ToolSubcategory>();
        public List<ToolSubstrate> ToolSubstrates { get; private set; } = new List<ToolSubstrate>();
        public List<ToolManufacture> ToolManufacture { get; private set; } = new List<ToolManufacture>();

        /// <summary>Reads the catalogue from the server, replacing what was held</summary>
        public void GetFromServer(IWebService service)
        {
            ToolCategories = service.GetToolCategory() ?? new List<ToolCategory>();
            ToolSubcategories = service.GetToolSubcategory() ?? new List<ToolSubcategory>();
            ToolSubstrates = service.GetToolSubstrate() ?? new List<ToolSubstrate>();
            ToolManufacture = service.GetToolManufacture() ?? new List<ToolManufacture>();
        }

        public ToolCategory FindCategory(int no) => ToolCategories.FirstOrDefault(x => x.No == no);
        public ToolSubcategory FindSubcategory(int no) => ToolSubcategories.FirstOrDefault(x => x.No == no);
        public ToolSubstrate FindSubstrate(int no) => ToolSubstrates.FirstOrDefault(x => x.No == no);
        public ToolManufacture FindManufacture(int no) => ToolManufacture.FirstOrDefault(x => x.Id == no);

        /// <summary>The master of that kind and number, or null</summary>
        public T Find<T>(int no) where T : IToolInfo
        {
            if (typeof(T) == typeof(ToolCategory)) return (T)(IToolInfo)FindCategory(no);
            if (typeof(T) == typeof(ToolSubcategory)) return (T)(IToolInfo)FindSubcategory(no);
            if (typeof(T) == typeof(ToolSubstrate)) return (T)(IToolInfo)FindSubstrate(no);
            return (T)(IToolInfo)FindManufacture(no);
        }
    }
}
