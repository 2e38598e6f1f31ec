// Stand-in for AjaxControlToolkit (not served by NuGet here): the calendar extender of a date box. Only its type is used so far
// (EmpPersonalDetailsEdit's unused InstantiateIn overload), so it attaches no client calendar.
namespace AjaxControlToolkit
{
    public class CalendarExtender : ExtenderControlBase
    {
        public string Format { get; set; }
        public string PopupButtonID { get; set; }
        protected override string ClientCall() => null;
    }
}
