namespace SpineRecruitment
{
    /// <summary>A candidate's first sign-in: the corporate id, the provider (encoded connection) and the vacancy code entered.</summary>
    public class FirstLogin
    {
        public string CorporateId { get; set; }
        public string ProviderName { get; set; }
        public string VacancyCode { get; set; }
    }

    /// <summary>The candidate a corporate id names.</summary>
    public class FirstLoginResult
    {
        public int Candidateid { get; set; }
        public string Vacancycode { get; set; }
        public string PanNumber { get; set; }
        public string FatherName { get; set; }
        public string Orgid { get; set; }
    }
}
