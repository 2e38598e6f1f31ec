using System.Web.UI;
using System.Web.UI.WebControls;

namespace WebComp
{
    /// <summary>Builds a form in code: adds each control to the form's item (a FormView's item cell).</summary>
    public class SpineLebelTemplate
    {
        public void InstantiateIn(Control container, Control child)
        {
            var row = (container as FormView)?.Row;
            if (row == null || row.Cells.Count == 0)
            {
                container.Controls.Add(child);
                return;
            }
            row.Visible = true; // Mono hides a FormView's item row that has no template
            row.Cells[0].Controls.Add(child);
        }
    }
}
