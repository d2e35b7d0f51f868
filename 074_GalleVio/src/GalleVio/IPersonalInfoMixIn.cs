namespace GalleVio
{
    /// <summary>The corrections of the registration input (IPersonalInfo) and the two halves of its mail address</summary>
    public static class IPersonalInfoMixIn
    {
        /// <summary>Trims every field; a missing one becomes empty</summary>
        public static void TrimAllInfo(this IPersonalInfo info)
        {
            info.UserCompanyName = (info.UserCompanyName ?? "").Trim();
            info.Place = (info.Place ?? "").Trim();
            info.Department = (info.Department ?? "").Trim();
            info.Group = (info.Group ?? "").Trim();
            info.Division = (info.Division ?? "").Trim();
            info.PersonalName = (info.PersonalName ?? "").Trim();
            info.UserMailAddress = (info.UserMailAddress ?? "").Trim();
        }

        /// <summary>Corrects the input before it is registered</summary>
        public static void ValidateAll(this IPersonalInfo info) => info.TrimAllInfo();

        /// <summary>The part before the last '@' (the whole address when it has none)</summary>
        public static string UserMailAddressLocalPart(IPersonalInfo info)
        {
            var address = info.UserMailAddress ?? "";
            var at = address.LastIndexOf('@');
            return at < 0 ? address : address.Substring(0, at);
        }

        /// <summary>The part after the last '@' (empty when it has none)</summary>
        public static string UserMailAddressDomain(IPersonalInfo info)
        {
            var address = info.UserMailAddress ?? "";
            var at = address.LastIndexOf('@');
            return at < 0 ? "" : address.Substring(at + 1);
        }
    }
}
