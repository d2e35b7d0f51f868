using System.Reflection;

#region VersionInfo
[assembly: AssemblyVersion("1.0.9747.16993")]
[assembly: AssemblyFileVersion("23.09.07.1")]
#endregion

[assembly: AssemblyCompany("株式会社 ALDERIA")]
[assembly: AssemblyCopyright("Copyright (c) 2020 ALDERIA.Inc")]
[assembly: AssemblyTrademark("ALDERIA")]
[assembly: AssemblyProduct("KOM-MICS")]
[assembly: AssemblyCulture("")]        
[assembly: AssemblyDelaySign(false)]
// AssemblyKeyFile("KOM-MICSPassword.snk"): the key file is not in the tree, so the assembly is not strong-named
[assembly: AssemblyKeyName("")]
