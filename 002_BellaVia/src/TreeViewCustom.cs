/*
 * The folder tree of the symbol library panel: a TreeView that SymbolLibraryUI draws itself
 * (DrawMode OwnerDrawAll, DrawNode), painted double-buffered so that redrawing does not flicker.
 */
using System.Windows.Forms;

namespace BellaVia
{
    public class TreeViewCustom : TreeView
    {
        public TreeViewCustom()
        {
            DoubleBuffered = true;
        }
    }
}
