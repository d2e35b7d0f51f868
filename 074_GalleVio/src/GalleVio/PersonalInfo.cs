namespace GalleVio
{
    /// <summary>
    /// Who a viewer user is: company, place, department, group, division, name and mail address.
    /// </summary>
    public class PersonalInfo : IPersonalInfo
    {
        public string UserCompanyName { get; set; } = "";
        public string Place { get; set; } = "";
        public string Department { get; set; } = "";
        public string Group { get; set; } = "";
        public string Division { get; set; } = "";
        public string PersonalName { get; set; } = "";
        public string UserMailAddress { get; set; } = "";
    }
}
