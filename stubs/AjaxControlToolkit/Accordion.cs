// Stand-in for AjaxControlToolkit's Accordion: each data item of its data source becomes a header and a content pane
// (built from HeaderTemplate/ContentTemplate); a click on a header shows or hides its pane; SelectedIndex starts open.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Web.UI;
using System.Web.UI.WebControls;

namespace AjaxControlToolkit
{
    public enum AccordionItemType { Header, Content }

    public class AccordionContentPanel : WebControl, INamingContainer, IDataItemContainer
    {
        public AccordionContentPanel(object dataItem, int index) : base(HtmlTextWriterTag.Div) { DataItem = dataItem; DataItemIndex = index; }
        public object DataItem { get; }
        public int DataItemIndex { get; }
        public int DisplayIndex => DataItemIndex;
    }

    public class AccordionPane : WebControl
    {
        public AccordionContentPanel HeaderContainer { get; set; }
        public AccordionContentPanel ContentContainer { get; set; }
    }

    public class AccordionItemEventArgs : EventArgs
    {
        public AccordionItemEventArgs(AccordionContentPanel item, AccordionItemType type) { AccordionItem = item; ItemType = type; }
        public AccordionContentPanel AccordionItem { get; }
        public AccordionItemType ItemType { get; }
    }

    public class Accordion : CompositeDataBoundControl
    {
        [PersistenceMode(PersistenceMode.InnerProperty), TemplateContainer(typeof(AccordionContentPanel))]
        public ITemplate HeaderTemplate { get; set; }
        [PersistenceMode(PersistenceMode.InnerProperty), TemplateContainer(typeof(AccordionContentPanel))]
        public ITemplate ContentTemplate { get; set; }
        public string HeaderCssClass { get; set; }
        public string ContentCssClass { get; set; }
        /// <summary>
        /// In this stub FadeTransitions and RequireOpenedPane are stored but never read, whereas
        /// the AjaxControlToolkit Accordion uses them to animate pane changes and to keep the open
        /// pane from being closed.
        /// </summary>
        public bool FadeTransitions { get; set; }
        public bool RequireOpenedPane { get; set; }
        public int SelectedIndex { get => (int)(ViewState["SelectedIndex"] ?? 0); set => ViewState["SelectedIndex"] = value; }
        public List<AccordionPane> Panes { get; } = new List<AccordionPane>();
        public event EventHandler<AccordionItemEventArgs> ItemDataBound;

        protected override int CreateChildControls(IEnumerable dataSource, bool dataBinding)
        {
            Panes.Clear();
            int i = 0;
            foreach (object item in dataSource)
            {
                var pane = new AccordionPane { ID = "Pane" + i };
                // In the tree before binding: Eval finds its data item through the page.
                Controls.Add(pane);
                pane.HeaderContainer = Part(pane, HeaderTemplate, item, i, AccordionItemType.Header, HeaderCssClass, dataBinding);
                pane.ContentContainer = Part(pane, ContentTemplate, item, i, AccordionItemType.Content, ContentCssClass, dataBinding);
                Panes.Add(pane);
                i++;
            }
            return i;
        }

        AccordionContentPanel Part(AccordionPane pane, ITemplate template, object item, int i, AccordionItemType type, string css, bool dataBinding)
        {
            var panel = new AccordionContentPanel(item, i) { ID = (type == AccordionItemType.Header ? "H" : "C") + i, CssClass = css };
            template?.InstantiateIn(panel);
            pane.Controls.Add(panel);
            if (dataBinding)
            {
                panel.DataBind();
                ItemDataBound?.Invoke(this, new AccordionItemEventArgs(panel, type));
            }
            return panel;
        }

        protected override void Render(HtmlTextWriter writer)
        {
            writer.AddAttribute(HtmlTextWriterAttribute.Id, ClientID);
            writer.RenderBeginTag(HtmlTextWriterTag.Div);
            for (int i = 0; i < Panes.Count; i++)
            {
                var content = Panes[i].ContentContainer;
                // In this stub a header click toggles only its own pane, so several panes can be
                // open at once; the AjaxControlToolkit Accordion shows one pane at a time and
                // closes the others when another opens.
                Panes[i].HeaderContainer.Attributes["onclick"] = "var c=document.getElementById('" + content.ClientID + "');c.style.display=c.style.display=='none'?'':'none';";
                if (i != SelectedIndex) content.Style["display"] = "none";
                Panes[i].HeaderContainer.RenderControl(writer);
                content.RenderControl(writer);
            }
            writer.RenderEndTag();
        }
    }
}
