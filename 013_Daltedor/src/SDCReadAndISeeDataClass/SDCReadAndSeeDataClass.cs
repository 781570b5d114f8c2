/*
 * Turns a numeric model code into display text. It looks up the model name in
 * ModelName.ListModelName, then appends a space and the product name found for that model name in
 * ListModelNameProductsName.
 */
using System.Collections.Generic;
namespace SDCReadAndISeeDataClass
{
    class SDCReadAndSeeDataClass
    {
        public string ConvertToType(int m_itype)
        {
            string strmodel = "";
            
            Daltedor.LibLRBuss.ModelName m_ModeName = new Daltedor.LibLRBuss.ModelName();
            Dictionary<int, string> m_ConvertModel = m_ModeName.ListModelName;
            // The Dictionary indexer throws KeyNotFoundException for an unknown code, and the
            // product lookup does the same for an unknown name.
            strmodel = m_ConvertModel[m_itype];

           
            strmodel = strmodel + " " + SearchTypeName(strmodel);
           

            return strmodel;
            

        }

        public string SearchTypeName(string m_iTypeNum)
        {
            string strmodel = "";
            Daltedor.LibLRBuss.ModelName m_ModeName = new Daltedor.LibLRBuss.ModelName();
            Dictionary<string, string> m_ConvertModel = m_ModeName.ListModelNameProductsName;
            strmodel = m_ConvertModel[m_iTypeNum];

            return strmodel;
          
        }

    }
}
