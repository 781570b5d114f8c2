/*
 * Declares a public class in the table namespace that holds no fields, methods or state.
 */
using System.Windows.Forms;
/******************************************************************************
 * 
 *  クラス名:ClassExcelControl
 *  注釈: Excel操作
 * 
 * 
 * *****************************************************************************/
using Microsoft.VisualBasic.CompilerServices;

namespace Brilavel.SmartSite.Table
{
    /// <summary>
    /// With no members, only the default parameterless constructor exists.
    /// </summary>
    public class ClassExcelControl
    {
    }
}
