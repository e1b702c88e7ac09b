namespace Controllers
{
    /// <summary>
    /// The report of a test made from an emergency template.
    /// </summary>
    public class dlgEMReport : dlgReport
    {
        public dlgEMReport()
        {
            Name = "dlgEMReport";
            Text = "Emergency test report";
        }
    }
}
