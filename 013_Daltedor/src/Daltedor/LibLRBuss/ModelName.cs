/*
 * Builds three lookup tables for logger models: numeric model code to model string, numeric model
 * code to localized product name, and model string to localized product name. The product names
 * come from a ResourceManager for the Res_LR5000Operate resources. The constructor creates every
 * dictionary before it calls the three Initialization methods, because each method adds straight
 * into its dictionary. Callers then read the tables through the List properties or through
 * GetModelName and GetPproductsName.
 */
using System.Collections.Generic;
using System.Text;
using System.Resources;

namespace Daltedor.LibLRBuss
{
    public class ModelName
    {
        /// <summary>
        /// This resource source supplies every product name except the one for code 3169, which is
        /// written as a literal.
        /// </summary>
        private ResourceManager rm;
        /// <summary>
        /// Keyed by numeric model code. Code 0 maps to an empty string, and the codes are not
        /// contiguous (0–8, 20–24, 90, 100–108, 3169).
        /// </summary>
        private Dictionary<int, string> listModelName;
        private Dictionary<int, string> listPproductsName;
        /// <summary>
        /// Keyed by model string, so it has one "3638" entry shared by codes 4 and 6. It has no
        /// entry for the empty model name of code 0.
        /// </summary>
        private Dictionary<string, string> listModelNameProductsName;

        public ModelName()
        {
            rm = Brilavel.LR5000Utility.ResClass.GetResourceManager("JalvoZa.Res_ClearUp.Res_LR5000Operate");
            listModelName = new Dictionary<int, string>();
            listPproductsName = new Dictionary<int, string>();
            listModelNameProductsName = new Dictionary<string, string>();
            // The order matters only in that the dictionaries must exist first. Calling any
            // Initialization method a second time throws ArgumentException, because Dictionary.Add
            // rejects a key that is already present.
            InitializationModelName();
            InitializationPproductsName();
            InitializationModelNameProductsName();
        }

        public Dictionary<int, string> ListModelName { get { return listModelName; } }
        public Dictionary<int, string> ListPproductsName { get { return listPproductsName; } }

        /// <summary>
        /// Codes 4 and 6 both map to "3638", so a reverse lookup from model string to code cannot
        /// tell them apart.
        /// </summary>
        public void InitializationModelName()
        {
            listModelName.Add(0, "");
            listModelName.Add(1, "363x");
            listModelName.Add(2, "3636");
            listModelName.Add(3, "3637");
            listModelName.Add(4, "3638");
            listModelName.Add(5, "3639");
            listModelName.Add(6, "3638");
            listModelName.Add(7, "3640");
            listModelName.Add(8, "3645");
            listModelName.Add(20, "3670");
            listModelName.Add(21, "3671");
            listModelName.Add(22, "3672");
            listModelName.Add(23, "3673");
            listModelName.Add(24, "3674");
            listModelName.Add(90, "3635-5x");
            listModelName.Add(100, "LR5001");
            listModelName.Add(101, "LR5011");
            listModelName.Add(102, "LR5021");
            listModelName.Add(103, "LR5031");
            listModelName.Add(104, "LR5041");
            listModelName.Add(105, "LR5042");
            listModelName.Add(106, "LR5043");
            listModelName.Add(107, "LR5051");
            listModelName.Add(108, "LR5061");
            listModelName.Add(3169, "3169");
        }

        /// <summary>
        /// Uses the dictionary indexer, so a code missing from the table, such as 9 or 25, throws
        /// KeyNotFoundException instead of returning an empty string.
        /// </summary>
        public string GetModelName(int ModelKind)
        {
            return ListModelName[ModelKind];
        }

        public Dictionary<string, string> ListModelNameProductsName { get { return listModelNameProductsName; } }

        /// <summary>
        /// Each value is resolved through rm when the object is built, so the labels follow the UI
        /// culture in effect at construction. They don't change if the culture changes later.
        /// </summary>
        public void InitializationPproductsName()
        {
            listPproductsName.Add(0, "");
            listPproductsName.Add(1, rm.GetString("Res_str363x"));
            listPproductsName.Add(2, rm.GetString("Res_str3636"));
            listPproductsName.Add(3, rm.GetString("Res_str3637"));
            listPproductsName.Add(4, rm.GetString("Res_str3638"));
            listPproductsName.Add(5, rm.GetString("Res_str3639"));
            // Code 6 gets the 3640 product name even though its model name is "3638".
            listPproductsName.Add(6, rm.GetString("Res_str3640"));
            listPproductsName.Add(7, rm.GetString("Res_str3640"));
            listPproductsName.Add(8, rm.GetString("Res_str3645"));
            listPproductsName.Add(20, rm.GetString("Res_str3670"));
            listPproductsName.Add(21, rm.GetString("Res_str3671"));
            listPproductsName.Add(22, rm.GetString("Res_str3672"));
            listPproductsName.Add(23, rm.GetString("Res_str3673"));
            listPproductsName.Add(24, rm.GetString("Res_str3674"));
            listPproductsName.Add(90, rm.GetString("Res_str36355x"));
            listPproductsName.Add(100, rm.GetString("Res_strLR5001"));
            listPproductsName.Add(101, rm.GetString("Res_strLR5011"));
            listPproductsName.Add(102, rm.GetString("Res_strLR5021"));
            listPproductsName.Add(103, rm.GetString("Res_strLR5031"));
            listPproductsName.Add(104, rm.GetString("Res_strLR5041"));
            listPproductsName.Add(105, rm.GetString("Res_strLR5042"));
            listPproductsName.Add(106, rm.GetString("Res_strLR5043"));
            listPproductsName.Add(107, rm.GetString("Res_strLR5051"));
            listPproductsName.Add(108, rm.GetString("Res_strLR5061"));
            listPproductsName.Add(3169, "3169");
        }

        /// <summary>
        /// Like GetModelName, this throws KeyNotFoundException for any code not added in
        /// InitializationPproductsName.
        /// </summary>
        public string GetPproductsName(int ModelKind)
        {
            return ListPproductsName[ModelKind];
        }

        /// <summary>
        /// This map lets callers go from a model string, for example the one read from an ini file,
        /// to its product name without knowing the numeric code. A lookup with an unlisted string
        /// through the indexer throws KeyNotFoundException.
        /// </summary>
        public void InitializationModelNameProductsName()
        {
            listModelNameProductsName.Add("363x", rm.GetString("Res_str363x"));
            listModelNameProductsName.Add("3636", rm.GetString("Res_str3636"));
            listModelNameProductsName.Add("3637", rm.GetString("Res_str3637"));
            listModelNameProductsName.Add("3638", rm.GetString("Res_str3638"));
            listModelNameProductsName.Add("3639", rm.GetString("Res_str3639"));
            listModelNameProductsName.Add("3640", rm.GetString("Res_str3640"));
            listModelNameProductsName.Add("3645", rm.GetString("Res_str3645"));
            listModelNameProductsName.Add("3635-5x", rm.GetString("Res_str36355x"));
            listModelNameProductsName.Add("3670", rm.GetString("Res_str3670"));
            listModelNameProductsName.Add("3671", rm.GetString("Res_str3671"));
            listModelNameProductsName.Add("3672", rm.GetString("Res_str3672"));
            listModelNameProductsName.Add("3673", rm.GetString("Res_str3673"));
            listModelNameProductsName.Add("3674", rm.GetString("Res_str3674"));
            listModelNameProductsName.Add("LR5001", rm.GetString("Res_strLR5001"));
            listModelNameProductsName.Add("LR5011", rm.GetString("Res_strLR5011"));
            listModelNameProductsName.Add("LR5021", rm.GetString("Res_strLR5021"));
            listModelNameProductsName.Add("LR5031", rm.GetString("Res_strLR5031"));
            listModelNameProductsName.Add("LR5041", rm.GetString("Res_strLR5041"));
            listModelNameProductsName.Add("LR5042", rm.GetString("Res_strLR5042"));
            listModelNameProductsName.Add("LR5043", rm.GetString("Res_strLR5043"));
            listModelNameProductsName.Add("LR5051", rm.GetString("Res_strLR5051"));
            listModelNameProductsName.Add("LR5061", rm.GetString("Res_strLR5061"));
            // As in the other two tables, 3169 uses the literal "3169" instead of a resource
            // string.
            listModelNameProductsName.Add("3169", "3169");
        }
    }
}
